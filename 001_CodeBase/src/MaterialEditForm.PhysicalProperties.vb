' Shows the selected pipe material's physical properties in a two-column grid and supplies two
' helpers for insulation data sets. ShowPhysicalProperties walks five property slots. For each
' slot in use it writes a shaded header row, then a single value, a units row with a value, a list
' of lettered curve-fit constants, or an interpolated-data note. It then sizes the grid and moves
' the graph frame to sit just right of it. The insulation helpers return a fixed default name and
' an index read from the tag of the selected list item.
#Region "Option Statements"
Option Strict Off
Option Explicit On
#End Region

#Region "Imports Statements"
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Font
Imports C1.Win.C1FlexGrid
Imports Arrow
Imports C1.C1Excel
#End Region

Partial Friend Class MaterialEditForm
    Inherits System.Windows.Forms.Form

#Region "Form Control Declarations"

#End Region

#Region "Common Material Routines"

    Private Sub ShowPhysicalProperties()

        'This routine displays the current physical properties entry
        '   for the current material.

        Dim MatIndex As Integer
        Dim i, n As Integer
        Dim Sep1 As Boolean

        MatIndex = GetMaterialIndex

        'Activate the grid, set the number of columns and rows and color cell
        '   shading traits as needed.
        With GRD_PhysicalProperties

            ' Shrinking to one blank row discards the previous material's rows. The first used
            ' property overwrites row 0 instead of appending, so the grid never shows a leading
            ' empty row.
            .Rows = 1
            .Cols = 2
            .TextMatrix(0, 0) = ""
            .TextMatrix(0, 1) = ""
            ' With no fixed rows, every header is an ordinary row, shaded by SetGridCellColor
            ' rather than by the grid's fixed style.
            .FixedRows = 0

            'Add material names to the material list.
            Sep1 = True

            ' Slots 0 through 4 are checked in order, and unused slots add nothing. If no slot is
            ' used, the grid keeps one row with two empty cells.
            For n = 0 To 4

                If PipeMaterialList(MatIndex).PhysicalPropertyIsUsed(n) = True Then

                    ' Sep1 stays True only until the first used property has claimed row 0.
                    If Sep1 = True Then
                        .TextMatrix(0, 0) = "Parameter"
                        .TextMatrix(0, 1) = ToUpperAFT(GetPipeMaterialPropertyText(n, True))
                        Sep1 = False
                    Else
                        ' Chr(9), a tab, splits the AddItem text between column 0 and column 1.
                        .AddItem(("Parameter" & Chr(9)) + ToUpperAFT(GetPipeMaterialPropertyText(n, True)))
                    End If
                    ' Rows - 1 is the header row just written, so only that row's cells get the
                    ' button-face shading.
                    SetGridCellColor(GRD_PhysicalProperties, System.Drawing.SystemColors.ButtonFace, .Rows - 1, .Cols - 1)

                    If PipeMaterialList(MatIndex).PhysicalPropertyIsPolynomial(n) = False Then 'Add normal one line if this property is not curve fit.

                        'if it is tabular, show interpolated value
                        If PipeMaterialList(MatIndex).PhysicalPropertyUnitFamily(n) < 0 Then
                            ' For a negative unit family no units row is written. A value of zero
                            ' or below is reported as "Data None" instead of being printed.
                            If PipeMaterialList(MatIndex).PhysicalPropertyValue(n, 0) > 0 Then
                                .AddItem(("a" & Chr(9)) + ToSTR(PipeMaterialList(MatIndex).PhysicalPropertyValue(n, 0)))
                            Else
                                .AddItem(("Data" & Chr(9) & "None"))
                            End If
                        Else
                            ' For a family of zero or more, missing units also yield "Data None",
                            ' regardless of the stored value.
                            If UnitsExist(PipeMaterialList(MatIndex).PropertyUnits(n)) = False Then
                                .AddItem(("Data" & Chr(9) & "None"))
                            Else
                                .AddItem(("Units" & Chr(9)) + PipeMaterialList(MatIndex).PropertyUnits(n))
                                SetGridCellColor(GRD_PhysicalProperties, System.Drawing.SystemColors.ButtonFace, .Rows - 1, .Cols - 1)
                                .AddItem(("a" & Chr(9)) + ToSTR(PipeMaterialList(MatIndex).PhysicalPropertyValue(n, 0)))
                            End If
                        End If

                    Else 'Add several lines if this property is curve fit.

                        If PipeMaterialList(MatIndex).CurveFitType(n) = MatLibArrow6.InsulationCurveTypes.PolynomialFit Then

                            ' VB's Or and And evaluate every operand here. The units test only
                            ' counts when the unit family is zero or above. A negative family with
                            ' constants still prints a Units row.
                            If ((PipeMaterialList(MatIndex).NumCurveFitConsts(n) = 0) Or _
                                 ((UnitsExist(PipeMaterialList(MatIndex).PropertyUnits(n)) = False) And _
                                  (PipeMaterialList(MatIndex).PhysicalPropertyUnitFamily(n) >= 0))) Then
                                .AddItem(("Data" & Chr(9) & "None"))
                            Else
                                .AddItem(("Units" & Chr(9)) + PipeMaterialList(MatIndex).PropertyUnits(n))
                                SetGridCellColor(GRD_PhysicalProperties, System.Drawing.SystemColors.ButtonFace, .Rows - 1, .Cols - 1)
                                For i = 0 To PipeMaterialList(MatIndex).NumCurveFitConsts(n) - 1
                                    ' Constants are labelled from Chr(97), "a", upward. For
                                    ' example, three constants give rows a, b and c holding
                                    ' PhysicalPropertyValue(n, 0) through (n, 2).
                                    .AddItem(Chr(97 + i) & Chr(9) & ToSTR(PipeMaterialList(MatIndex).PhysicalPropertyValue(n, i)))
                                Next i

                            End If

                        ElseIf PipeMaterialList(MatIndex).CurveFitType(n) = _
                                MatLibArrow6.InsulationCurveTypes.RawDataEntry Then

                            If ((UnitsExist(PipeMaterialList(MatIndex).PropertyUnits(n)) = False) And _
                                (PipeMaterialList(MatIndex).PhysicalPropertyUnitFamily(n) >= 0)) Then
                                .AddItem(("Data" & Chr(9) & "None"))
                            Else
                                ' Raw data entries add one summary row and list none of the stored
                                ' values.
                                .AddItem(("Interpolated Data" & Chr(9)) + GetSpecialOutputText(GetSpecialOutputFlags(3, False)))
                            End If


                        End If

                    End If

                End If

            Next n

            SizeGridGeneric(GRD_PhysicalProperties, 10, 0, False, False)
            ' The grid width is the sum of both column widths plus 5, and the graph frame is then
            ' placed 10 to the right of it.
            .Width = .ColWidth(0) + .ColWidth(1) + 5
            .ColAlignment(0) = Classic.AlignmentSettings.flexAlignRightCenter
            .ColAlignment(1) = Classic.AlignmentSettings.flexAlignLeftCenter

            'Set graph group box by grid changes as appropriate.
            FRM_Graph.Left = .Left + .Width + 10

        End With

    End Sub


    ''' <summary>
    ''' Returns the same text on every call, whatever is passed in.
    ''' </summary>
    Private Function GetNewInsulationName(ByRef LocalMST As Object) As Object

        'This function provides an insulation name when a new insulation is
        '   added to the data base.

        GetNewInsulationName = "New Insulation Data Set"

    End Function

    Private Function GetInsulationIndex() As Integer

        'This function returns the index of the selected insulation

        Dim StrPiece As String
        Dim PieceLength As Integer

        ' Requires a selected item; SelectedItems(0) throws when nothing is selected. Piece 1 of
        ' the item's tag is taken using the general separator.
        READMOD.GetStringData(CStr(LVW_InsulationDataSets.SelectedItems(0).Tag), 1, GlobalMod.sepTypeEnum.sepGeneral, StrPiece, PieceLength, True)
        ' Mid(StrPiece, 2) drops the first character, so a piece such as "I7" becomes "7" before
        ' conversion.
        GetInsulationIndex = CInteger(Mid(StrPiece, 2), False)

    End Function

#End Region

End Class
