' Fills a combo box with the physical property types that can be graphed, builds a two-column grid
' describing each physical property that the selected pipe material uses, and reads an insulation
' index from the selected list item's tag. The grid builder looks up the material through
' GetMaterialIndex in ComponentData.PipeMaterialList. It then resizes the grid and moves the graph
' frame so the frame sits just to the right of the grid's new width.
Imports DevExpress.XtraPrinting
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic
Imports EGIS.ShapeFileLib


Partial Friend Class DBManage_Material_Form
    Inherits System.Windows.Forms.Form

    Private Sub LoadPhysicalPropertyTypes()

        ' A fresh material is used only to ask which of property indices 0 to 4 are polynomial, so
        ' the combo's contents do not depend on which material is selected.
        Dim Mat As PipeMaterial = New PipeMaterial

        With CMB_GraphPropertyTypes
            Dim j As Integer
            .BindStart()

            For j = 0 To 4
                If Mat.PhysicalPropertyIsPolynomial(j) Then
                    ' The index j is passed along with the text, so an entry's position in the
                    ' list and its property index can differ when non-polynomial indices are
                    ' skipped.
                    .AFTListAdd(Pipe_Mod.GetPipeMaterialPropertyText(j, False), j)
                End If
            Next
            .BindEnd()

            ' A selection is set only when at least one polynomial property was added.
            If .AFTList.Count > 0 Then
                .AFTListSetSelectedItem(1, True)
            End If

        End With

        Mat = Nothing

    End Sub

    Private Sub ShowPhysicalProperties()

        Dim MatIndex As Integer = GetMaterialIndex()

        With GRD_PhysicalProperties
            .Rows = 1 'Set a default value before resetting the
            .Cols = 2 'Grid Column/Row count so it doesn't throw
            .FixedRows = 0 'an error

            ' The first used property writes its header into the existing row 0, and each later
            ' property appends its own header row. For example, if only properties 1 and 3 are
            ' used, property 1 fills row 0 and property 3 is added below its data.
            Dim FirstPhysicalProp As Boolean = True

            For PropIndex As Integer = 0 To 4
                If ComponentData.PipeMaterialList(MatIndex).PhysicalPropertyIsUsed(PropIndex) Then
                    If FirstPhysicalProp Then
                        .TextMatrix(0, 0) = "Parameter"
                        .TextMatrix(0, 1) = CommonStrings.ToUpperAFT(Pipe_Mod.GetPipeMaterialPropertyText(PropIndex, True))
                        FirstPhysicalProp = False
                    Else
                        .AddItem("Parameter" & vbTab & CommonStrings.ToUpperAFT(Pipe_Mod.GetPipeMaterialPropertyText(PropIndex, True)))
                    End If

                    ' Shades the second cell of the header row just written, the last row at this
                    ' point.
                    CommonControls.SetGridCellColor(GRD_PhysicalProperties, SystemColors.ButtonFace, .Rows - 1, .Cols - 1)

                    If ComponentData.PipeMaterialList(MatIndex).PhysicalPropertyIsPolynomial(PropIndex) = False Then
                        If ComponentData.PipeMaterialList(MatIndex).PhysicalPropertyUnitFamily(PropIndex) < 0 Then
                            ' A property with no unit family holds a single value at slot 0, and a
                            ' value of zero or less is shown as no data.
                            If ComponentData.PipeMaterialList(MatIndex)(PropIndex, 0) <= 0.0F Then
                                .AddItem("Data" & vbTab & "None")
                            Else
                                .AddItem(Convert.ToChar(97) & vbTab & CommonStrings.ToSTR(ComponentData.PipeMaterialList(MatIndex)(PropIndex, 0)))
                            End If
                        Else
                            ' A property with a unit family shows its value only when a units
                            ' string exists, and a units row comes before the value row.
                            If CommonStrings.UnitsExist(ComponentData.PipeMaterialList(MatIndex).PropertyUnits(PropIndex)) = False Then
                                .AddItem("Data" & vbTab & "None")
                            Else
                                .AddItem("Units" & vbTab & ComponentData.PipeMaterialList(MatIndex).PropertyUnits(PropIndex))
                                CommonControls.SetGridCellColor(GRD_PhysicalProperties, SystemColors.ButtonFace, .Rows - 1, .Cols - 1)
                                .AddItem(Convert.ToChar(97) & vbTab & CommonStrings.ToSTR(ComponentData.PipeMaterialList(MatIndex)(PropIndex, 0)))
                            End If
                        End If
                    Else
                        If ComponentData.PipeMaterialList(MatIndex).CurveFitType(PropIndex) = 1 Then
                            ' Shows no data if there are no constants, or if the property has a
                            ' unit family but no units string.
                            If ComponentData.PipeMaterialList(MatIndex).NumCurveFitConsts(PropIndex) = 0 Or (CommonStrings.UnitsExist(ComponentData.PipeMaterialList(MatIndex).PropertyUnits(PropIndex)) = False And ComponentData.PipeMaterialList(MatIndex).PhysicalPropertyUnitFamily(PropIndex) >= 0) Then
                                .AddItem("Data" & vbTab & "None")
                            Else
                                .AddItem("Units" & vbTab & ComponentData.PipeMaterialList(MatIndex).PropertyUnits(PropIndex))
                                CommonControls.SetGridCellColor(GRD_PhysicalProperties, SystemColors.ButtonFace, .Rows - 1, .Cols - 1)

                                For CurveFitConsts As Integer = 0 To ComponentData.PipeMaterialList(MatIndex).NumCurveFitConsts(PropIndex) - 1
                                    ' Character code 97 is "a", so the constants are labelled a,
                                    ' b, c and so on. With three constants, rows a, b and c show
                                    ' slots 0, 1 and 2.
                                    .AddItem(Convert.ToChar(97 + CurveFitConsts) & vbTab & CommonStrings.ToSTR(ComponentData.PipeMaterialList(MatIndex)(PropIndex, CurveFitConsts)))
                                Next
                            End If
                        ElseIf ComponentData.PipeMaterialList(MatIndex).CurveFitType(PropIndex) = 2 Then
                            ' Curve fit type 2 lists no values, only a single interpolated-data
                            ' row. Any other curve fit type adds no row beyond the header.
                            If CommonStrings.UnitsExist(ComponentData.PipeMaterialList(MatIndex).PropertyUnits(PropIndex)) = False And ComponentData.PipeMaterialList(MatIndex).PhysicalPropertyUnitFamily(PropIndex) >= 0 Then
                                .AddItem("Data" & vbTab & "None")
                            Else
                                .AddItem("Interpolated Data" & vbTab & Common_Mod.GetSpecialOutputText(Common_Mod.GetSpecialOutputFlags(3, False)))
                            End If
                        End If
                    End If

                End If
            Next PropIndex

            CommonControls.SizeGridGeneric(GRD_PhysicalProperties, 10, 0, False, False)

            ' The grid is made as wide as its two columns plus a 5-unit margin, and the graph
            ' frame is then placed 10 units past that edge.
            .Width = .ColWidth(0) + .ColWidth(1) + 5
            .ColAlignment(0) = AlignmentSettings.flexAlignRightCenter
            .ColAlignment(1) = AlignmentSettings.flexAlignLeftCenter

            FRM_Graph.Left = .Left + .Width + 10

        End With

    End Sub

    Private Function GetNewInsulationName(ByRef LocalMST As Object) As Object
        Return "New Insulation Data Set" & vbNullString
    End Function

    Private Function GetInsulationIndex() As Integer
        Dim TempLine As String
        Dim StartIndex As Integer = 1
        Dim SepType As Integer = 1
        Dim SepChar As String = Nothing
        ' This requires at least one selected item in the insulation list, and only the first
        ' selected item's tag is read.
        TempLine = CStr(LVW_InsulationDataSets.SelectedItems(0).Tag)
        ModelFileRead_Mod.GetStringData(TempLine, StartIndex, CType(SepType, GlobalDeclarations.sepTypeEnum), SepChar, 0, True)
        ' The tag is a letter followed by the index, as in "i12", so everything after the first
        ' character is converted and the index read here may have several digits.
        Return CommonNumbers.CInteger(Mid(SepChar, 2), False)
    End Function

End Class
