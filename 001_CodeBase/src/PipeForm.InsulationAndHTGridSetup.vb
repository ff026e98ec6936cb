' Fills and configures the pipe form's friction, insulation and heat transfer controls from the
' chosen pipe material, size and type. Those three choices index
' COMPDATA.PipeMaterialList(material).PipeSize(size).PipeType(type). Each method reads them again,
' uses -1 when no size or type item is selected, and treats any index of zero or below as "no pipe
' type". SetupInsulationDataNames reads the source combo's text through KSourceIndex (0 none, 1
' database, 2 custom), so it reflects whatever SetupInsulationDataSources last selected.
' SetupHeatTransferGrid builds the resistance grid, and CellEditable decides per cell what may be
' edited from the same choices and the grid's source column. Option Compare Text makes every
' string "=" in this file case-insensitive.
Option Compare Text

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

#Region "Friction and Total Thickness"
    ''' <summary>
    ''' Lists the selected pipe type's friction data sets in CMB_FrictionDatabase, using each set's
    ''' 1-based index as the item value, then selects the type's default set or else the first
    ''' entry.
    ''' </summary>
    Private Sub LoadFrictionDatabase()

        Dim index As Integer

        ' Material is read directly, but size and type are only read when an item is selected;
        ' otherwise they become -1 so the guard below rejects them.
        Dim matlIndex As Integer = CMB_Material.AFTListSelectedValue
        Dim sizeIndex As Integer
        If CMB_Size.SelectedItem Is Nothing Then
            sizeIndex = -1
        Else
            sizeIndex = CMB_Size.AFTListSelectedValue
        End If
        Dim typeIndex As Integer

        If CMB_Type.SelectedItem Is Nothing Then
            typeIndex = -1
        Else
            typeIndex = CMB_Type.AFTListSelectedValue
        End If

        ' Or evaluates all three tests; any zero or negative index, including the -1 for no
        ' selection, leaves the friction list as it was.
        If (matlIndex <= 0) Or (sizeIndex <= 0) Or (typeIndex <= 0) Then
            Return 'the following will not work. Probably won't find the array
        End If

        Dim type As CPipeType
        type = COMPDATA.PipeMaterialList(matlIndex).PipeSize(sizeIndex).PipeType(typeIndex)

        With Me.CMB_FrictionDatabase
            .BindStart()
            ' If the type has no friction data sets, the loop does not run and the list stays
            ' empty, which the count check below allows for.
            For index = 1 To type.NumFrictionDataSets
                .AFTListAdd(type.FrictionDescription(index), index)
            Next
            .BindEnd()

            ' When the default description cannot be selected, the first entry is chosen, but only
            ' if the list has at least one entry.
            If (Change_ComboBox_ListIndex(Me.CMB_FrictionDatabase, type.FrictionDataSetDefault) = False And .AFTList.Count > 0) Then
                .SelectedItem = .AFTList(0)
            End If
        End With

        type = Nothing
    End Sub
    ''' <summary>
    ''' Restores saved friction inputs. FrictionDBType 0 selects the Unspecified option and 1
    ''' selects Database; other values skip this step. Setting Checked to a value it already has
    ''' raises no CheckedChanged, so when the option is already checked its handler is called
    ''' directly. That way the handler's control setup always runs before the saved values are
    ''' applied.
    ''' </summary>
    Private Sub ResetFrictionData(ByRef FrictionDBType As Integer, ByRef FrictionDataSet As String, ByRef FrictionModel As String, ByRef FrictionValue As String, ByRef FrictionValueUnits As String)
        Select Case FrictionDBType
            Case 0
                If Me.OPT_FrictionDatabase_Unspecified.Checked Then
                    OPT_FrictionDatabase_Unspecified_CheckedChanged(Me.OPT_FrictionDatabase_Unspecified, New System.EventArgs())
                Else
                    Me.OPT_FrictionDatabase_Unspecified.Checked = True
                End If
            Case 1
                If Me.OPT_FrictionDatabase_Database.Checked Then
                    OPT_FrictionDatabase_Database_CheckedChanged(Me.OPT_FrictionDatabase_Database, New System.EventArgs())
                Else
                    Me.OPT_FrictionDatabase_Database.Checked = True
                End If
        End Select

        With Me

            ' Which values are restored depends on the option now checked in the frame, not on
            ' FrictionDBType, so for any other type value the current option decides. The Database
            ' case restores data set and units but leaves TXT_Friction unchanged.
            Select Case GetOption(.FRM_FrictionDatabase)
                Case 0 'unspecified
                    Change_ComboBox_ListIndex(.CMB_FrictionType, FrictionModel)
                    Change_ComboBox_ListIndex(.CMB_FrictionUnits, FrictionValueUnits)
                    Me.TXT_Friction.Text = FrictionValue
                Case 1 'database
                    Change_ComboBox_ListIndex(.CMB_FrictionDatabase, FrictionDataSet)
                    Change_ComboBox_ListIndex(.CMB_FrictionUnits, FrictionValueUnits)
            End Select
        End With
    End Sub

#End Region

#Region "Insulation, Heat Transfer: (shared code)"
    ''' <summary>
    ''' False when the material text is empty or equals "(User Specified)" in any letter case; True
    ''' for any other material text.
    ''' </summary>
    Private Function IsMSTSelected() As Boolean
        If Len(Me.CMB_Material.Text) = 0 Or Me.CMB_Material.Text = "(User Specified)" Then
            IsMSTSelected = False
        Else
            IsMSTSelected = True
        End If
    End Function
    ''' <summary>
    ''' Refills CMB_InsulationDataName for the current insulation source. Database lists the pipe
    ''' type's insulation sets (description plus name suffix), Custom lists COMPDATA's custom
    ''' insulation names, and Unspecified leaves one blank, disabled entry. Both lists are sorted.
    ''' The selection then goes to the database default, else the previous position, else the first
    ''' item.
    ''' </summary>
    Public Sub SetupInsulationDataNames()

        Dim index As Integer

        Dim insulationIndex As Integer
        Dim materialIndex As Integer

        Dim ResultCount As Integer

        With Me.CMB_InsulationDataName

            ' Stays -1 unless the database default is found; when set, it is a zero-based position
            ' in the rebuilt list.
            insulationIndex = -1 'this is the index into the database

            materialIndex = Me.CMB_Material.AFTListSelectedValue
            Dim sizeIndex As Integer

            If CMB_Size.SelectedItem Is Nothing Then
                sizeIndex = -1
            Else
                sizeIndex = CMB_Size.AFTListSelectedValue
            End If
            Dim typeIndex As Integer
            If CMB_Type.SelectedItem Is Nothing Then
                typeIndex = -1
            Else
                typeIndex = CMB_Type.AFTListSelectedValue
            End If


            'Data=Insulation
            Dim Choices() As String = New String(1) {}

            ' The old position is taken before BindStart rebuilds the list so a custom choice can
            ' be restored afterward.
            Dim OldCustomChoice As Integer

            If .SelectedItem Is Nothing Then
                OldCustomChoice = -1
            Else
                OldCustomChoice = .SelectedIndex
            End If

            .BindStart()
            Select Case KSourceIndex(Me.CMB_InsulationDataSource.Text)
                Case 1 'fluid is from data base
                    ReDim Choices(COMPDATA.PipeMaterialList(materialIndex).PipeSize(sizeIndex).PipeType(typeIndex).NumInsulationDataSets)

                    With COMPDATA.PipeMaterialList(materialIndex).PipeSize(sizeIndex).PipeType(typeIndex)

                        ResultCount = .NumInsulationDataSets()
                        For index = 1 To ResultCount
                            Choices(index) = .InsulationDescription(index) & .InsulationDatabaseNameAppend(index)
                        Next

                        ' Sorting breaks the link between array position and data set index, so
                        ' the default is found below by searching for its text.
                        Call Sort_String_Array(Choices, ResultCount)

                        For index = 1 To ResultCount
                            If .InsulationDescription(index) = .InsulationDataSetDefault Then
                                ' Array.IndexOf returns a position in Choices, where slot 0 is
                                ' unused, so subtracting 1 gives the list position. For example,
                                ' if the default's text sorts into Choices(3), list item 2 is
                                ' selected. Array.IndexOf uses ordinary equality, not Option
                                ' Compare Text.
                                insulationIndex = Array.IndexOf(Choices, .InsulationDescription(index) & .InsulationDatabaseNameAppend(index)) - 1 'zero based list
                                Exit For
                            End If
                        Next

                    End With
                    ' A blank item is added when there are no sets, so AFTList(0) exists for the
                    ' selection step below.
                    If ResultCount <= 0 Then
                        .AFTListAdd("", -1)
                    Else
                        For index = 1 To ResultCount 'the control array is 0 based, but data array is 1 based 
                            .AFTListAdd(Choices(index), -1)
                        Next
                    End If
                    Me.CMB_InsulationDataName.Enabled = True
                    Me.LBL_InsulationDataName.Enabled = True
                ' Custom insulations have no default, so insulationIndex stays -1 and the previous
                ' position or the first item is used.
                Case 2
                    ReDim Choices(COMPDATA.NumCustomInsulations)
                    ResultCount = COMPDATA.NumCustomInsulations

                    For index = 1 To ResultCount
                        With COMPDATA.CustomInsulationObj(index)
                            Choices(index) = .Name
                        End With
                    Next

                    Call Sort_String_Array(Choices, ResultCount)

                    If ResultCount <= 0 Then
                        .AFTListAdd("", -1)
                    Else
                        For index = 1 To ResultCount 'the control array is 0 based, but data array is 1 based 
                            .AFTListAdd(Choices(index), -1)
                        Next

                    End If
                    Me.CMB_InsulationDataName.Enabled = True
                    Me.LBL_InsulationDataName.Enabled = True


                Case 0 'unspecified 
                    .AFTListAdd("", -1)
                    Me.CMB_InsulationDataName.Enabled = False
                    Me.LBL_InsulationDataName.Enabled = False
            End Select

            .BindEnd()

            ' The previous position is reused only when the source is not Unspecified and the
            ' position is still inside the new list. For example, an old position of 4 with a
            ' three-item list falls back to item 0.
            If insulationIndex <> -1 Then
                .SelectedItem = .AFTList(insulationIndex)
            Else
                If (OldCustomChoice <> -1) And (KSourceIndex(Me.CMB_InsulationDataSource.Text) <> 0) And (OldCustomChoice < .AFTList.Count) Then
                    .SelectedItem = .AFTList(OldCustomChoice)
                Else
                    .SelectedItem = .AFTList(0)
                End If
            End If

        End With


    End Sub
    ''' <summary>
    ''' Rebuilds CMB_InsulationDataSource with only the sources that have data. Database (1) is
    ''' offered when the selected pipe type has insulation data sets, User Specified (2) when custom
    ''' insulations exist, and None (0) is always offered last. It then restores the earlier
    ''' selection or picks a default.
    ''' </summary>
    Public Sub SetupInsulationDataSources()

        Dim DatabaseInsulationFound As Boolean
        Dim materialIndex As Integer = Me.CMB_Material.AFTListSelectedValue
        Dim sizeIndex As Integer
        If Me.CMB_Size.SelectedItem Is Nothing Then
            sizeIndex = -1
        Else
            sizeIndex = Me.CMB_Size.AFTListSelectedValue
        End If
        Dim typeIndex As Integer
        If Me.CMB_Type.SelectedItem Is Nothing Then
            typeIndex = -1
        Else
            typeIndex = Me.CMB_Type.AFTListSelectedValue
        End If

        ' Only a positive type index leads to the lookup; the material and size indices are used
        ' as read.
        If typeIndex > 0 Then
            If COMPDATA.PipeMaterialList(materialIndex).PipeSize(sizeIndex).PipeType(typeIndex).NumInsulationDataSets > 0 Then
                DatabaseInsulationFound = True
            Else
                DatabaseInsulationFound = False
            End If
        Else
            DatabaseInsulationFound = False
        End If

        Dim CustomInsulationFound As Boolean
        If COMPDATA.NumCustomInsulations > 0 Then
            CustomInsulationFound = True
        Else
            CustomInsulationFound = False
        End If

        With Me.CMB_InsulationDataSource

            'the change combo box index seems to bind and then revert to the default binding after it changes the selected item.
            Dim OldIndex As Integer

            ' The old selection is stored as a list position, taken before BindStart clears the
            ' binding.
            If .SelectedItem Is Nothing Then
                OldIndex = -1
            Else
                OldIndex = .AFTListGetIndex(.AFTListSelectedValue)
            End If
            .BindStart()

            If DatabaseInsulationFound And CustomInsulationFound Then
                'Databases 
                .AFTListAdd(Me.KSourceText(1), 1)
                'User Specified
                .AFTListAdd(Me.KSourceText(2), 2)
                'None 
                .AFTListAdd(Me.KSourceText(0), 0)
                .BindEnd()

                ' The old position is reapplied to the rebuilt list. Only when nothing was
                ' selected before is the default used, chosen by value: Database here.
                If OldIndex <> -1 Then
                    .SelectedItem = .AFTList(OldIndex)
                Else
                    .AFTListSetSelectedItem(1)
                End If

            ElseIf DatabaseInsulationFound Then

                .AFTListAdd(Me.KSourceText(1), 1)
                .AFTListAdd(Me.KSourceText(0), 0)
                .BindEnd()

                If OldIndex <> -1 Then
                    .SelectedItem = .AFTList(OldIndex)
                Else
                    .AFTListSetSelectedItem(1)
                End If

            ElseIf CustomInsulationFound Then

                .AFTListAdd(Me.KSourceText(2), 2)
                .AFTListAdd(Me.KSourceText(0), 0)
                .BindEnd()

                If OldIndex <> -1 Then
                    .SelectedItem = .AFTList(OldIndex)
                Else
                    ' With only custom data available, User Specified (value 2) is the default.
                    .AFTListSetSelectedItem(2)
                End If
            Else
                .AFTListAdd(Me.KSourceText(0), 0)
                .BindEnd()

                If OldIndex <> -1 Then
                    .SelectedItem = .AFTList(OldIndex)
                Else
                    ' With no data at all, None is the only entry and the only possible default.
                    .AFTListSetSelectedItem(0)
                End If
            End If
        End With


    End Sub
    ''' <summary>
    ''' Builds the heat transfer grid. Row 0 holds headers and column 0 labels. Rows are 1 fluid
    ''' internal, 2 pipe wall, 3-5 insulation layers and 6 external. Columns are 1 apply check, 2
    ''' data source, 3 conductivity, 4 thickness, 5 area ratio and 6 convection. It sets defaults
    ''' from the pipe data, runs the after-edit handler on rows 2 and 3, then applies layout, calls
    ''' SetVisibleHTGridRows and finally SetHTComboBoxIndices.
    ''' </summary>
    Private Sub SetupHeatTransferGrid()
        Dim index As Integer
        Dim SPColor As Color = System.Drawing.Color.Black

        Dim materialIndex As Integer = Me.CMB_Material.AFTListSelectedValue
        Dim sizeIndex As Integer
        If Me.CMB_Size.SelectedItem Is Nothing Then
            sizeIndex = -1
        Else
            sizeIndex = Me.CMB_Size.AFTListSelectedValue
        End If
        Dim typeIndex As Integer
        If Me.CMB_Type.SelectedItem Is Nothing Then
            typeIndex = -1
        Else
            typeIndex = Me.CMB_Type.AFTListSelectedValue
        End If

        With Me.GRD_HeatTransfer
            .Cols = 7
            .Rows = 7

            For index = 1 To .Rows - 1
                .RowHeight(index) = 20
            Next

            Dim Col As Integer = 0

            .TextMatrix(1, Col) = "Fluid Internal"
            .TextMatrix(2, Col) = "Pipe Wall"
            Dim SurfaceCount As Integer
            ' Maps SurfaceCount 1, 2, 3 to rows 3, 4, 5 and sets RowData to 0 for each insulation
            ' row.
            For SurfaceCount = 1 To 3
                .RowData(3 - 1 + SurfaceCount) = 0
                .TextMatrix(3 - 1 + SurfaceCount, Col) = "Insulation #" & CommonStrings.ToSTR(SurfaceCount) & " (external)"
            Next

            .TextMatrix(6, Col) = "External"


            .TextMatrix(0, 0) = "Resistance" & vbCrLf & "Type"
            .TextMatrix(0, 1) = "Apply"
            ' Headers show the unit text of the unit combos as it is when the grid is built.
            .TextMatrix(0, 4) = "Thickness" & vbCrLf & CommonStrings.AddParen(Me.CMB_ThicknessUnits.Text)

            .TextMatrix(0, 5) = "HT Area" & vbCrLf & "Ratio"
            .TextMatrix(0, 2) = "Conductivity/Convection" & vbCrLf & "Data Source"
            .TextMatrix(0, 3) = "Conductivity" & vbCrLf & CommonStrings.AddParen(Me.CMB_ConductivityUnits.Text)
            .TextMatrix(0, 6) = "Convection" & vbCrLf & "Coefficient" & vbCrLf & CommonStrings.AddParen(Me.CMB_ConvectionCoefficientUnits.Text)

            ' The range form (row1, col1, row2, col2) checks Apply for rows 1-2; row 6 is checked
            ' next, and insulation rows 3-5 start unchecked.
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, 1, 1, 2, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, 6, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, 3, 1, 5, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked

            For SurfaceCount = 1 To 6
                'Show the pipe as one (default)
                .TextMatrix(SurfaceCount, 5) = "1"
            Next SurfaceCount

            'external area is always "unspecified" is the solution
            .TextMatrix(1, 2) = IntConvSourceText(1)
            ' The fluid internal row shows the Gnielinski model name in the convection column.
            .TextMatrix(1, 6) = FLUID.GetInternalConvectionModelText(pipeIntConvectionEnum.pipeIntConvectionGnielinski)

            .TextMatrix(6, 2) = IntConvSourceText(0)

            ' The wall uses the database source only when the material index is positive and the
            ' material reports DataExists(1); otherwise its source is None.
            If materialIndex > 0 Then
                If COMPDATA.PipeMaterialList(materialIndex).DataExists(1) Then
                    .TextMatrix(2, 2) = Me.KSourceText(Database)
                    .TextMatrix(2, 3) = "From Database"
                Else
                    .TextMatrix(2, 2) = Me.KSourceText(0)
                End If
                SetThicknessInGrid(2) 'only applicable to MST's
            Else
                .TextMatrix(2, 2) = Me.KSourceText(0)

            End If
            'force a valid check of row 2
            Call GRD_HeatTransfer_AfterEdit(GRD_HeatTransfer, New C1.Win.C1FlexGrid.RowColEventArgs(2, 2))

            Dim type As CPipeType
            ' The first insulation layer gets the type's default set, a database source and a
            ' checked Apply only when the pipe type has insulation data sets. Otherwise it is set
            ' to None and left unchecked.
            If typeIndex > 0 Then
                type = COMPDATA.PipeMaterialList(materialIndex).PipeSize(sizeIndex).PipeType(typeIndex)
                If type.NumInsulationDataSets > 0 Then
                    Me.GRD_HeatTransfer.TextMatrix(3, 2) = Me.KSourceText(Database)
                    Me.GRD_HeatTransfer.TextMatrix(3, 3) = type.InsulationDataSetAndDatabaseDefault
                    Me.GRD_HeatTransfer.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, 3, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                    SetThicknessInGrid(3)
                Else
                    Me.GRD_HeatTransfer.TextMatrix(3, 2) = Me.KSourceText(0)
                End If
                type = Nothing
            Else
                .TextMatrix(3, 2) = Me.KSourceText(0)
            End If
            ' The after-edit handler runs for row 3's source cell whichever branch set it.
            Call Me.GRD_HeatTransfer_AfterEdit(Me.GRD_HeatTransfer, New C1.Win.C1FlexGrid.RowColEventArgs(3, 2))

            .TextMatrix(4, 2) = Me.KSourceText(0)
            .TextMatrix(5, 2) = Me.KSourceText(0)

            For index = 0 To .Cols - 1 'col headers
                .FixedAlignment(index) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            Next

            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(4) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
            .ColAlignment(5) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
            .ColAlignment(3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
            .ColAlignment(6) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter

            ' Row 1, column 6 holds model text, so it is left-aligned while the rest of the column
            ' is right-aligned.
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, 1, 6) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter

            'lock the top two rows in both conductivity and convection
            CommonControls.SetGridCellColor(Me.GRD_HeatTransfer, SPColor, 1, 4)
            CommonControls.SetGridCellColor(Me.GRD_HeatTransfer, SPColor, 6, 4)
            CommonControls.SetGridCellColor(Me.GRD_HeatTransfer, SPColor, 1, 3)
            CommonControls.SetGridCellColor(Me.GRD_HeatTransfer, SPColor, 6, 3)
            CommonControls.SetGridCellColor(Me.GRD_HeatTransfer, SPColor, 2, 6, 5, 6)

            CommonControls.SizeGridGeneric(Me.GRD_HeatTransfer, 10)

            ' Explicit widths are set after SizeGridGeneric so these values are the last applied
            ' to these columns.
            .ColWidth(0) = 120 'row headers
            .ColWidth(2) = 135
            .ColWidth(3) = 180
            .ColWidth(6) = 100
            .ColWidth(4) = 80

            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, 1, 1, 6, 1) = C1.Win.C1FlexGrid.Classic.PictureAlignmentSettings.flexPicAlignCenterCenter

            SetVisibleHTGridRows()
            .Select(1, 1) 'the GridControls.ChangeGridCurrentRowColumn() fails unless col 1 is visible

        End With

        ' Combo indices are set only after the grid is fully built.
        SetHTComboBoxIndices()

    End Sub

    ''' <summary>
    ''' Returns the selected geometry value, or 0 when no geometry item is selected.
    ''' </summary>
    Private Function getGeometryIndex() As Integer
        With Me.CMB_Geometry
            If .SelectedIndex >= 0 Then
                getGeometryIndex = Me.CMB_Geometry.AFTListSelectedValue
            Else
                getGeometryIndex = 0
            End If
        End With
    End Function

    ''' <summary>
    ''' Computes the hydraulic diameter for non-cylindrical geometries from the two dimension boxes
    ''' and writes it to TXT_InnerDiameter. Each input is converted to feet, and the result is
    ''' converted to the inner diameter units. Geometries 0 and 3 leave the box alone. Other
    ''' geometries clear it first, so it stays blank when an input is empty or fails validation.
    ''' </summary>
    Private Sub UpdateHydraulicDiameter()
        ' In EXE_Mode runtime errors are skipped; otherwise they propagate to the caller.
        If EXE_Mode = True Then
            On Error Resume Next
        End If


        Dim Dh_Inner As Single
        Dim archStart As Single
        Dim archFinish As Single
        Dim MsgStr As String


        Select Case Me.getGeometryIndex
            Case 0, 3
                'do nothing and go back to the call routine ... let it handle it from there
            Case Else
                Dim inputError As Boolean

                Me.TXT_InnerDiameter.Text = ""

                If (Len(Me.TXT_NonCylinder1.Text) > 0) And (Len(Me.TXT_NonCylinder2.Text) > 0) Then
                    Select Case Me.getGeometryIndex
                        Case 1 'annulus
                            ' Annulus: both values must be positive and the outer ID must exceed
                            ' the inner OD. The result is their difference; for example, 4 in and
                            ' 2 in give 1/3 - 1/6 = 1/6 ft, shown as 2 in.
                            CheckParameterMagnitude(Me.TXT_NonCylinder1, "Outer Pipe ID", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, inputError)
                            If inputError Then Exit Sub
                            CheckParameterMagnitude(Me.TXT_NonCylinder2, "Inner Pipe OD", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, inputError)
                            If inputError Then Exit Sub

                            archFinish = UNITS.Convert_To_Feet(Me.CMB_NonCylinder1Units.Text) * CommonNumbers.CSingle(Me.TXT_NonCylinder1.Text)
                            archStart = UNITS.Convert_To_Feet(Me.CMB_NonCylinder2Units.Text) * CommonNumbers.CSingle(Me.TXT_NonCylinder2.Text)
                            If archStart >= archFinish Then
                                MsgStr = "Outer Pipe inner diameter must be greater than the Inner Pipe outer diameter."
                                MsgBox(MsgStr, MsgBoxStyle.Exclamation, AFTAppName)
                                Exit Sub
                            End If
                            Dh_Inner = UNITS.Convert_From_Feet(Me.CMB_InnerDiameterUnits.Text) * (archFinish - archStart)
                        Case 2 'coil
                            CheckParameterMagnitude(Me.TXT_NonCylinder1, "Coil Diameter", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, inputError)
                            If inputError Then Exit Sub
                            ' First value is converted as a squared-feet area and second as a
                            ' length, giving 4A/P. For example, 0.5 ft² and 2 ft give 1 ft. A
                            ' non-positive second value leaves the result 0.
                            archStart = UNITS.Convert_To_Feet_Squared(Me.CMB_NonCylinder1Units.Text) * CommonNumbers.CSingle(Me.TXT_NonCylinder1.Text)
                            archFinish = UNITS.Convert_To_Feet(Me.CMB_NonCylinder2Units.Text) * CommonNumbers.CSingle(Me.TXT_NonCylinder2.Text)
                            If archFinish > 0 Then
                                Dh_Inner = UNITS.Convert_From_Feet(Me.CMB_InnerDiameterUnits.Text) * (4 * archStart / archFinish)
                            End If
                        Case 4 'duct
                            CheckParameterMagnitude(Me.TXT_NonCylinder1, "Duct Width", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, inputError)
                            If inputError Then Exit Sub
                            CheckParameterMagnitude(Me.TXT_NonCylinder2, "Duct Height", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, inputError)
                            If inputError Then Exit Sub

                            archStart = UNITS.Convert_To_Feet(Me.CMB_NonCylinder1Units.Text) * CommonNumbers.CSingle(Me.TXT_NonCylinder1.Text)
                            archFinish = UNITS.Convert_To_Feet(Me.CMB_NonCylinder2Units.Text) * CommonNumbers.CSingle(Me.TXT_NonCylinder2.Text)
                            If (archStart + archFinish) > 0 Then
                                ' Duct: 2wh/(w+h), equal to 4wh/(2(w+h)). For example, w = 1 ft
                                ' and h = 0.5 ft give 1/1.5 = 0.66667 ft.
                                Dh_Inner = UNITS.Convert_From_Feet(Me.CMB_InnerDiameterUnits.Text) * 2 * archStart * archFinish / (archStart + archFinish)
                            End If
                    End Select
                    ' Values below 0.001, including a result left at 0, use scientific format
                    ' (0.0004 becomes "4.000E-04"). Larger values show up to five decimals, so
                    ' 0.6666667 becomes "0.66667".
                    If (Dh_Inner < 0.001) Then
                        Me.TXT_InnerDiameter.Text = Format(Dh_Inner, "0.000E+00")
                    Else
                        Me.TXT_InnerDiameter.Text = Format(Dh_Inner, "0.#####")
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Offers resistance geometries by flow geometry: 0, 1 and 3 get only resistance 0, 4 gets only
    ''' 1, and 2 gets both with 0 selected. Selection is by item value.
    ''' </summary>
    Private Sub LoadResistanceTypes()
        Dim index As Integer
        With Me.CMB_ResistanceGeometry
            .BindStart()

            Select Case Me.CMB_Geometry.AFTListSelectedValue
                Case 0, 1, 3
                    .AFTListAdd(GetResistanceText(0), 0)
                    .BindEnd()
                    .AFTListSetSelectedItem(0)
                Case 4
                    .AFTListAdd(GetResistanceText(1), 1)
                    .BindEnd()
                    .AFTListSetSelectedItem(1)
                Case 2
                    For index = 0 To 1
                        .AFTListAdd(GetResistanceText(index), index)
                    Next
                    .BindEnd()
                    .AFTListSetSelectedItem(0)
            End Select

        End With
    End Sub

    ''' <summary>
    ''' Decides if a heat transfer grid cell may be edited, first by column and then by row. The
    ''' result starts True and stays True unless a branch sets False. Row and Col are only read.
    ''' </summary>
    Private Function CellEditable(ByRef Row As Integer, ByRef Col As Integer) As Boolean

        CellEditable = True

        Dim materialIndex As Integer = Me.CMB_Material.AFTListSelectedValue
        Dim sizeIndex As Integer
        If Me.CMB_Size.SelectedItem Is Nothing Then
            sizeIndex = -1
        Else
            sizeIndex = Me.CMB_Size.AFTListSelectedValue
        End If
        Dim typeIndex As Integer
        If Me.CMB_Type.SelectedItem Is Nothing Then
            typeIndex = -1
        Else
            typeIndex = Me.CMB_Type.AFTListSelectedValue
        End If

        With Me.GRD_HeatTransfer

            Select Case Col
                Case 1
                    CellEditable = True 'Apply column
                ' Thickness is fixed for rows 1 and 6. The wall is locked when the selected pipe
                ' type has a positive wall thickness. An insulation row is locked only when its
                ' source is Database and its named set has a positive thickness.
                Case 4 'thickness
                    Select Case Row
                        Case 1, 6
                            CellEditable = False
                        Case 2
                            If typeIndex > 0 Then
                                If COMPDATA.PipeMaterialList(materialIndex).PipeSize(sizeIndex).PipeType(typeIndex).WallThicknessFeet > 0 Then
                                    CellEditable = False
                                Else
                                    CellEditable = True
                                End If
                            Else
                                CellEditable = True
                            End If
                        Case 3, 4, 5
                            Dim iInsulation As Integer
                            Dim type As CPipeType
                            If KSourceIndex(.TextMatrix(Row, 2)) = 1 And typeIndex > 0 Then
                                type = COMPDATA.PipeMaterialList(materialIndex).PipeSize(sizeIndex).PipeType(typeIndex)

                                ' The set is found by the name in column 3; a result of 0 is
                                ' treated as editable, as is a set whose thickness is not
                                ' positive.
                                iInsulation = type.InsulationDataSetIndex(Me.GRD_HeatTransfer.TextMatrix(Row, 3))

                                If iInsulation = 0 Then
                                    CellEditable = True
                                ElseIf type.InsulationThicknessFeet(iInsulation) > 0 Then
                                    CellEditable = False
                                Else
                                    CellEditable = True
                                End If

                                type = Nothing
                            Else
                                CellEditable = True ' all editable
                            End If
                    End Select
                Case 5
                    CellEditable = True 'area ratio
                ' Every source cell ends up editable; row 4 gets True from the initial value.
                Case 2 'k and h sources
                    Select Case Row
                        Case 1, 6
                            CellEditable = True
                        Case 2, 3, 5
                            CellEditable = True
                    End Select
                Case 3 'k
                    Select Case Row
                        Case 1, 6
                            CellEditable = False
                        ' Wall conductivity is editable only when its source is None; any other
                        ' source locks it.
                        Case 2
                            If KSourceIndex(.TextMatrix(Row, 2)) = 0 Then
                                CellEditable = True
                            Else
                                CellEditable = False
                            End If
                        Case 3, 4, 5
                            CellEditable = True
                    End Select
                ' Convection can be entered only for the fluid internal and external rows.
                Case 6
                    Select Case Row
                        Case 1, 6
                            CellEditable = True
                        Case 2, 4, 5
                            CellEditable = False
                        Case Else
                            CellEditable = False
                    End Select
                ' Column 0 (row labels) and any column outside 1-6 are never editable.
                Case Else
                    CellEditable = False
            End Select
        End With
    End Function

#End Region

End Class
