' Builds the legend titles for the graph form by filling the form-level array NumSetTitles, and
' for some usages also the graph and axis titles and NumSetTitlesVisible. Slot 0 is never written;
' titles start at slot 1 and are written in a fixed order for each usage, so moving a title moves
' it to a different series position. The branch is chosen by mFormUsageType, and each branch
' combines phrases passed through LanguageObj.GetLangString with the current combo box and
' checked-list selections. Object numbers and names come from JctObj and PipeObj, reached through
' JctIndexFromTag and PipeIndexFromTag, and parameter names come from the COMPDATA tables. Option
' Compare Text makes string = comparisons case-insensitive, and Option Strict Off allows the
' late-bound .Value and .Name calls on list items.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds NumSetTitles from scratch on each call. ErrorFlag is used only by CalcNumPlots in
    ''' the XTS branch. The profile and XTS branches can return early, and then the array is left
    ''' exactly as it was sized up to that point.
    ''' </summary>
    Private Sub SetDefaultLegend(ByRef ErrorFlag As Boolean)

        'Sets the default legend - Depends on form usage
        'Modified 4/19/07 to use pump curve exists function in place of checkforpumps
        'Modified 4/8/09 to add as C1 for composite pump curve legend titles

        Dim AppNumber As Integer
        ' AppStr is passed to GetAppNumber. Only the returned number is tested below.
        Dim AppStr As String = ""
        ' i is reused as a loop counter and, in the transient branches, as the next free title
        ' slot. j counts checked items, and k holds the slot that receives an efficiency title.
        Dim i, j, k As Integer
        ' s holds a parameter's output control name for the axis and graph titles. In the
        ' transient pipe branch it keeps its earlier value when a combo has no selection.
        Dim s As String
        ' A 1-based list of junction indexes for the checked pumps, in list order. It is resized
        ' and filled only when more than one pump is checked; otherwise its two slots stay zero.
        Dim SeriesIndexTemp(1) As Integer
        ' Usually the chart's current series count, used to size NumSetTitles. A few branches
        ' overwrite it with the number of titles they actually create.
        Dim NumSeries As Integer

        Dim NumSetLabelsTemp As Integer
        ' The equipment word put into every pump curve title and into the text handed to
        ' GetLangString.
        Dim tempPumpString As String
        ' Number of checked pumps. In the enhanced path it stays 1 unless curve type index 1 or 2
        ' is selected.
        Dim MultiplePumps As Integer
        ' Result of CheckPumpCurvesIdentical. When it is True, individual curves are labelled by
        ' operating count or by SetPumpTitles with False, not by junction number.
        Dim IsPumpCurveIdenticial As Boolean
        'UPGRADE_WARNING: Array dimensions have changed and data will be lost. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE0-E62D-478E-94E6-33F30E4D0906"'
        ReDim NumSetTitles(0)
        ' Defaults to "Pump". When GetAppNumber returns appNumberArrow it becomes
        ' "Compressor/Fan", so a title reads "Compressor/Fan Curve".
        tempPumpString = "Pump"
        If GetAppNumber(AppStr) = appNumbers.appNumberArrow Then
            tempPumpString = "Compressor/Fan"
        End If

        ' Usages with no Case below leave NumSetTitles as the single-slot array created just
        ' above.
        Select Case mFormUsageType

            ' Pump-versus-system-curve usage. There are two parallel paths, chosen by
            ' EnableMisaVoFeatures, and each has the same branch conditions.
            Case formusageEnum.formusagePumpSystemCurve

                ' In this path most title layouts are delegated to SetPumpTitles. Its third
                ' argument is True only for curve type index 1 with individual curves shown and
                ' curves that are not identical.
                If EnableMisaVoFeatures = True Then

                    ' When PumpCurveExists returns False, this path skips all pump titles and goes
                    ' to the Else that creates only the System Curve title.
                    If PumpCurveExists() = True Then 'graph pump curve

                        'Need to determine if pump curves are identical or not!
                        'We will not use the individual pump curve titles when
                        'pump curves are identical
                        IsPumpCurveIdenticial = CheckPumpCurvesIdentical()

                        'Need to add series titles for the individual/composite pump curve if the number of series >1
                        MultiplePumps = 1
                        ' Only curve type index 1 or 2 counts the checked pumps. For any other
                        ' index MultiplePumps stays 1, and no junction lookup is done.
                        If (cmb_PvSCurveType.SelectedIndex = 1) Or (cmb_PvSCurveType.SelectedIndex = 2) Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object chklst_PvSMultiplePumps.CheckedItems.Count. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            MultiplePumps = chklst_PvSMultiplePumps.CheckedItems.Count()
                            ' Junction indexes are collected only when at least two pumps are
                            ' checked, so SeriesIndexTemp(1..MultiplePumps) is valid only in that
                            ' case.
                            If MultiplePumps > 1 Then
                                'UPGRADE_WARNING: Couldn't resolve default property of object SeriesIndexTemp. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                ReDim SeriesIndexTemp(MultiplePumps)
                                ' Walks every list item but advances j only for checked ones, so
                                ' the junction indexes are packed into slots 1, 2 and so on.
                                ' Example: if items A, B and C have A and C checked, slot 1 gets
                                ' A's index and slot 2 gets C's.
                                With chklst_PvSMultiplePumps
                                    j = 0
                                    'UPGRADE_WARNING: Couldn't resolve default property of object i. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    For i = 0 To .Items.Count - 1
                                        ' GetItemChecked is read per item so the result can be
                                        ' matched with the item's Value tag at the same index.
                                        If .GetItemChecked(i) = True Then
                                            ' j is incremented before the write, which keeps
                                            ' SeriesIndexTemp 1-based to match the title slots.
                                            j = j + 1
                                            'UPGRADE_WARNING: Couldn't resolve default property of object i. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                            'UPGRADE_WARNING: Couldn't resolve default property of object SeriesIndexTemp(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                            'UPGRADE_WARNING: Couldn't resolve default property of object chklst_PvSMultiplePumps.Items(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                            'UPGRADE_WARNING: Couldn't resolve default property of object .Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                            SeriesIndexTemp(j) = JctIndexFromTag(chklst_PvSMultiplePumps.Items(i).Value)
                                        End If
                                    Next i
                                End With
                            End If
                        End If

                        ' The ElseIf chain is tested in order. Conditions that also require the
                        ' composite box come before the looser individual-only ones, which would
                        ' otherwise match the same selections.
                        If (cmb_PvSCurveType.SelectedIndex = 1) And (chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked) _
                            And (chk_PvSShowCompositePumpCurves.CheckState = CheckState.Checked) And IsPumpCurveIdenticial = True Then
                            'Need one title for each curve
                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ' The array is sized to the chart's existing series count, so
                            ' SetPumpTitles writes into slots 1 through that count.
                            ReDim NumSetTitles(NumSeries)
                            ' Identical curves with both individual and composite shown:
                            ' SetPumpTitles gets False, so per-pump titles are not labelled by
                            ' junction.
                            SetPumpTitles(MultiplePumps, tempPumpString, False)
                        ElseIf (cmb_PvSCurveType.SelectedIndex = 1) And (chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked) And IsPumpCurveIdenticial = True Then
                            'Series >= 2 curves where a curve may be identifical in more than one series if all curves are identical
                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ReDim NumSetTitles(NumSeries)
                            ' Identical curves with only individual curves shown are handled in
                            ' the same way as the branch above.
                            SetPumpTitles(MultiplePumps, tempPumpString, False)

                        ElseIf (cmb_PvSCurveType.SelectedIndex = 1) And (chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked) And IsPumpCurveIdenticial = False Then
                            'Need one title for each curve
                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ReDim NumSetTitles(NumSeries)
                            ' This is the only call that passes True: curve type index 1,
                            ' individual curves shown, curves not identical.
                            SetPumpTitles(MultiplePumps, tempPumpString, True)

                        ElseIf (cmb_PvSCurveType.SelectedIndex = 2) And (chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked) And (chk_PvSShowCompositePumpCurves.CheckState = CheckState.Checked) And IsPumpCurveIdenticial = True Then
                            'Need one title for each curve
                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ReDim NumSetTitles(NumSeries)
                            ' Curve type index 2 with both boxes checked and identical curves
                            ' gives the same SetPumpTitles(False) call as index 1.
                            SetPumpTitles(MultiplePumps, tempPumpString, False)

                        ElseIf (cmb_PvSCurveType.SelectedIndex = 2) And (chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked) And IsPumpCurveIdenticial = True Then
                            'Need one title for each curve
                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ReDim NumSetTitles(NumSeries)
                            ' Curve type index 2 with individual curves only and identical curves
                            ' also goes through SetPumpTitles with False.
                            SetPumpTitles(MultiplePumps, tempPumpString, False)
                        ElseIf (cmb_PvSCurveType.SelectedIndex = 2) And (chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked) And IsPumpCurveIdenticial = False Then
                            'Need one title for each curve

                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ' Curve type index 2 with curves that are not identical is built here
                            ' rather than by SetPumpTitles. Slot 1 is the composite of all pumps,
                            ' slot 2 is the system curve, and the pump curves follow.
                            ReDim NumSetTitles(NumSeries)
                            NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite  " & tempPumpString & " Curve (All)", "", "", "", "")
                            NumSetTitles(2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                            ' Each checked pump i goes to slot i + 2, labelled "J" plus its
                            ' junction number through AddParen. Example: two pumps on junctions
                            ' numbered 5 and 9 fill slots 3 and 4, with "J5" and "J9".
                            For i = 1 To MultiplePumps
                                'UPGRADE_WARNING: String concatenation may cause lost data because a variable length string will be converted to fixed length within an API call. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                                'UPGRADE_WARNING: Couldn't resolve default property of object i. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                NumSetTitles(i + 2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, " " & tempPumpString & " Curve", "", "", "", "") & " " & AddParen("J" & ToSTR(JctObj(SeriesIndexTemp(i)).Number), False)
                            Next i
                        Else 'graph fan curve
                            'Need one title for each curve
                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ReDim NumSetTitles(NumSeries)
                            ' Any other combination, such as the individual box unchecked, also
                            ' goes through SetPumpTitles with False.
                            SetPumpTitles(MultiplePumps, tempPumpString, False)
                        End If

                        'Need to add composite efficiency curve titles
                        If chk_PvSShowCompositeEfficiencyCurve.CheckState = CheckState.Checked Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            k = NumSetTitles.GetUpperBound(0)
                            'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles(k). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            If NumSetTitles(k) Is Nothing Then
                            Else
                                'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                ReDim Preserve NumSetTitles(NumSetTitles.GetUpperBound(0) + 1)
                                ' The efficiency title reuses the last slot when the branch above
                                ' left it empty. Otherwise the array grows by one slot, Preserve
                                ' keeps the existing titles, and k moves to the new slot. Example:
                                ' slots 1 to 3 filled grows the array to 4, and the efficiency
                                ' title goes in slot 4.
                                k = k + 1
                            End If
                            ' One pump or none gets a plain "Efficiency" title; two or more get
                            ' "Composite Efficiency".
                            If MultiplePumps <= 1 Then
                                'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                NumSetTitles(k) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Efficiency", "", "", "", "")
                            Else
                                'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                NumSetTitles(k) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite Efficiency", "", "", "", "")
                            End If
                        End If
                    Else 'No compatible pump curves exist
                        ' The series count read here is discarded, because NumSeries is set to 1
                        ' below to match the single title.
                        NumSeries = FORMGraph.GRA_Data.Series.Count
                        ' With no compatible pump curve, only slot 1 exists and it holds the
                        ' System Curve title.
                        ReDim NumSetTitles(1)
                        'Need one title for each curve
                        NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                        NumSeries = 1
                    End If
                Else ' Standard features
                    ' Standard path. It has the same branch conditions as the enhanced path, but
                    ' every title layout is built inline.
                    If PumpCurveExists() = True Then 'graph pump curve

                        'Need to determine if pump curves are identical or not!
                        'We will not use the individual pump curve titles when
                        'pump curves are identical
                        IsPumpCurveIdenticial = CheckPumpCurvesIdentical()

                        'Need to add series titles for the individual/composite pump curve if the number of series >1
                        MultiplePumps = chklst_PvSMultiplePumps.CheckedItems.Count
                        ' Unlike the enhanced path, MultiplePumps here is always the checked count
                        ' and can be 0. Junction indexes are still collected only for curve type
                        ' index 1 or 2 with at least two pumps checked.
                        If ((cmb_PvSCurveType.SelectedIndex = 1) Or (cmb_PvSCurveType.SelectedIndex = 2)) And MultiplePumps > 1 Then
                            ReDim SeriesIndexTemp(MultiplePumps)
                            With chklst_PvSMultiplePumps
                                j = 0
                                For i = 0 To .Items.Count - 1
                                    If .GetItemChecked(i) = True Then
                                        j = j + 1
                                        SeriesIndexTemp(j) = JctIndexFromTag(chklst_PvSMultiplePumps.Items(i).Value)
                                    End If
                                Next i
                            End With
                        End If

                        ' Identical curves with both boxes checked: slot 1 is the composite of all
                        ' pumps and slot 2 is the system curve. The remaining slots are labelled
                        ' by how many pumps are operating, not by junction.
                        If (cmb_PvSCurveType.SelectedIndex = 1) And (chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked) And (chk_PvSShowCompositePumpCurves.CheckState = CheckState.Checked) And IsPumpCurveIdenticial = True Then
                            'Need one title for each curve
                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ReDim NumSetTitles(NumSeries)
                            NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite " & tempPumpString & " Curve (All)", "", "", "", "")
                            NumSetTitles(2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")

                            ' Runs MultiplePumps - 1 times. The first entry is an individual curve
                            ' and later entries are composites. Example: 3 pumps fills slot 3 with
                            ' the single pump curve labelled "1 Operating" and slot 4 with a
                            ' composite labelled "2 Operating". The all-pumps case is already in
                            ' slot 1.
                            For i = 1 To MultiplePumps - 1
                                If i = 1 Then
                                    'UPGRADE_WARNING: Couldn't resolve default property of object & i+2. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    NumSetTitles(i + 2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, " " & tempPumpString & " Curve", "", "", "", "") & " " & AddParen(ToSTR(i) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Operating", "", "", "", ""), False)
                                Else
                                    'UPGRADE_WARNING: Couldn't resolve default property of object & i+2. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    NumSetTitles(i + 2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite  " & tempPumpString & " Curve", "", "", "", "") & " " & AddParen(ToSTR(i) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Operating", "", "", "", ""), False)
                                End If
                            Next i

                        ElseIf (cmb_PvSCurveType.SelectedIndex = 1) And (chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked) And IsPumpCurveIdenticial = True Then
                            'Need one title for each curve
                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ReDim NumSetTitles(NumSeries)
                            NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite  " & tempPumpString & " Curve (All)", "", "", "", "")
                            NumSetTitles(2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                            NumSetTitles(3) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, " " & tempPumpString & " Curve", "", "", "", "") & " " & AddParen(ToSTR(1) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Operating", "", "", "", ""), False)

                        ElseIf (cmb_PvSCurveType.SelectedIndex = 1) And (chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked) And IsPumpCurveIdenticial = False Then
                            'Need one title for each curve
                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ReDim NumSetTitles(NumSeries)
                            NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite  " & tempPumpString & " Curve (All)", "", "", "", "")
                            NumSetTitles(2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                            ' Curves that are not identical get one title per checked pump in slot
                            ' i + 2, labelled with "J" and the junction number taken from
                            ' SeriesIndexTemp(i).
                            For i = 1 To MultiplePumps
                                'UPGRADE_WARNING: String concatenation may cause lost data because a variable length string will be converted to fixed length within an API call. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                                'UPGRADE_WARNING: Couldn't resolve default property of object i. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                NumSetTitles(i + 2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, " " & tempPumpString & " Curve", "", "", "", "") & " " & AddParen("J" & ToSTR(JctObj(SeriesIndexTemp(i)).Number), False)
                            Next i

                        ElseIf (cmb_PvSCurveType.SelectedIndex = 2) And (chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked) And (chk_PvSShowCompositePumpCurves.CheckState = CheckState.Checked) And IsPumpCurveIdenticial = True Then
                            'Need one title for each curve
                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ' Curve type index 2 with both boxes checked and identical curves uses
                            ' the same layout as index 1 above.
                            ReDim NumSetTitles(NumSeries)
                            NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite  " & tempPumpString & " Curve (All)", "", "", "", "")
                            NumSetTitles(2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                            ' Same counting as the index 1 loop: slot 3 is the single curve, and
                            ' each later slot is a composite with i pumps operating.
                            For i = 1 To MultiplePumps - 1
                                If i = 1 Then
                                    'UPGRADE_WARNING: Couldn't resolve default property of object & i+2. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    NumSetTitles(i + 2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, " " & tempPumpString & " Curve", "", "", "", "") & " " & AddParen(ToSTR(i) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Operating", "", "", "", ""), False)
                                Else
                                    'UPGRADE_WARNING: Couldn't resolve default property of object & i+2. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                    NumSetTitles(i + 2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite  " & tempPumpString & " Curve", "", "", "", "") & " " & AddParen(ToSTR(i) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Operating", "", "", "", ""), False)
                                End If
                            Next i

                        ElseIf (cmb_PvSCurveType.SelectedIndex = 2) And (chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked) And IsPumpCurveIdenticial = True Then
                            'Need one title for each curve
                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ' Curve type index 2 with individual curves only and identical curves
                            ' adds only slot 3, the "1 Operating" single pump curve.
                            ReDim NumSetTitles(NumSeries)
                            NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite  " & tempPumpString & " Curve (All)", "", "", "", "")
                            NumSetTitles(2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                            NumSetTitles(3) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, " " & tempPumpString & " Curve", "", "", "", "") & " " & AddParen(ToSTR(1) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Operating", "", "", "", ""), False)
                        ElseIf (cmb_PvSCurveType.SelectedIndex = 2) And (chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked) And IsPumpCurveIdenticial = False Then
                            'Need one title for each curve
                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ' Curve type index 2 with curves that are not identical gets
                            ' per-junction titles, laid out as for index 1.
                            ReDim NumSetTitles(NumSeries)
                            NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite  " & tempPumpString & " Curve (All)", "", "", "", "")
                            NumSetTitles(2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                            For i = 1 To MultiplePumps
                                'UPGRADE_WARNING: String concatenation may cause lost data because a variable length string will be converted to fixed length within an API call. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                                'UPGRADE_WARNING: Couldn't resolve default property of object i. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                NumSetTitles(i + 2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, " " & tempPumpString & " Curve", "", "", "", "") & " " & AddParen("J" & ToSTR(JctObj(SeriesIndexTemp(i)).Number), False)
                            Next i

                        Else 'graph fan curve
                            'Need one title for each curve
                            NumSeries = FORMGraph.GRA_Data.Series.Count
                            ' The fallback always has exactly two slots, whatever the chart's
                            ' series count. Slot 1 is a composite title when more than one pump is
                            ' checked, otherwise a single curve title, and slot 2 is the system
                            ' curve.
                            ReDim NumSetTitles(2)
                            If MultiplePumps > 1 Then
                                NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite " & tempPumpString & " Curve (All)", "", "", "", "")
                            Else
                                NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, " " & tempPumpString & " Curve", "", "", "", "")
                            End If
                            NumSetTitles(2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                        End If

                        'Need to add composite efficiency curve titles
                        If chk_PvSShowCompositeEfficiencyCurve.CheckState = CheckState.Checked Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            k = NumSetTitles.GetUpperBound(0)
                            'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles(k). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            If NumSetTitles(k) Is Nothing Then
                            Else
                                'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                ReDim Preserve NumSetTitles(NumSetTitles.GetUpperBound(0) + 1)
                                ' Same reuse-or-grow rule as the enhanced path. An empty last slot
                                ' takes the efficiency title; otherwise a new slot is appended.
                                k = k + 1
                            End If
                            ' One pump or none gets a plain "Efficiency" title; two or more get
                            ' "Composite Efficiency".
                            If MultiplePumps <= 1 Then
                                'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                NumSetTitles(k) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Efficiency", "", "", "", "")
                            Else
                                'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                NumSetTitles(k) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Composite Efficiency", "", "", "", "")
                            End If
                        End If
                    End If
                End If

            ' Only slot 1 is created, and it holds the System Curve title.
            Case formusageEnum.formusageGraphSystemCurve ' Control series 01 is always the pump curve

                ' The array is recreated with a single usable slot.
                ReDim NumSetTitles(1)
                'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                ' NumSeries is set to match the single title.
                NumSeries = 1

            ' Transient pipe data. First come Y1 titles, one per listed pipe section, then the Y1
            ' design alerts, then optionally the same sequence for Y2. The axis and graph titles
            ' are set after that.
            Case formusageEnum.formusageTransientWHPipeData

                NumSeries = FORMGraph.GRA_Data.Series.Count
                ' Sized from the chart's series count, and i walks through it as the next free
                ' slot.
                ReDim NumSetTitles(NumSeries)

                'FROM FORMTRANSVIEW
                Dim sectionTitle As String
                Dim pipeNum As Integer
                Dim pipeIndexTag As Integer
                Dim maxSect As Integer
                ' Titles start at slot 1.
                i = 1
                ' One title per entry in lst_TransientPipeSections, in list order. Each entry's
                ' name is expected to hold the pipe number before a tab and the station text after
                ' it.
                For Each pipeTitle As AFTListItem In lst_TransientPipeSections.Items
                    ' The pipe number is taken from the text before the tab. Every "P" is removed
                    ' first, and Mid takes as many characters as the tab's position in the
                    ' original name.
                    pipeNum = CInt(Mid(pipeTitle.Name.Replace("P", ""), 1, pipeTitle.Name.IndexOf(Chr(9))))
                    ' The pipe's NSections gives the station number used for an outlet entry.
                    pipeIndexTag = PipeIndexFromTag(pipeNum)
                    maxSect = PipeObj(pipeIndexTag).NSections
                    ' Names are passed through ToUpperAFT before matching, because String.Contains
                    ' is not affected by Option Compare Text.
                    If ToUpperAFT(pipeTitle.Name).Contains("INLET") Then
                        ' An inlet entry is always labelled station 0.
                        sectionTitle = ", Sta. 0 (Inlet)"
                    ElseIf ToUpperAFT(pipeTitle.Name).Contains("OUTLET") Then
                        ' An outlet entry is labelled with the pipe's last section number.
                        sectionTitle = ", Sta. " & maxSect.ToString & " (Outlet)"
                    Else
                        ' Any other entry uses the text after the tab. Example: for "P4", tab,
                        ' "7", IndexOf gives 2 and Mid starts at character 4, so the result is
                        ' "7".
                        sectionTitle = ", Sta. " & Mid(pipeTitle.Name, pipeTitle.Name.IndexOf(Chr(9)) + 2)
                    End If
                    ' The title is the selected parameter's HeaderNoUnits, " - P", the pipe
                    ' number, a space, and the station text. This gives, for example, "<header> -
                    ' P4 , Sta. 7".
                    NumSetTitles(i) = COMPDATA.PipeTransOutputParams(cmb_TransientPipeParameters.AFTListSelectedValue).HeaderNoUnits & " - " & "P" & pipeNum & " " & sectionTitle
                    ' The slot advances once per section so alert titles follow directly.
                    i += 1
                Next
                ' Y1 design alert titles follow the section titles. With both max and min present
                ' they take two slots, max first.
                If MaxDesignAlertExistsY1 And MinDesignAlertExistsY1 Then
                    NumSetTitles(i) = MaxDesignAlertDescriptionY1
                    NumSetTitles(i + 1) = MinDesignAlertDescriptionY1
                    i += 2
                Else
                    ' With only one alert type, only that title is added and i advances by one.
                    If MaxDesignAlertExistsY1 Then
                        NumSetTitles(i) = MaxDesignAlertDescriptionY1
                        i += 1
                    End If
                    If MinDesignAlertExistsY1 Then
                        NumSetTitles(i) = MinDesignAlertDescriptionY1
                        i += 1
                    End If
                End If
                ' A value of -1 means no Y2 parameter is selected. In that case no Y2 section or
                ' alert titles are added.
                If cmb_TransientPipeParametersY2.AFTListSelectedValue > -1 Then
                    ' The same section list is walked again, so Y2 titles are in the same section
                    ' order as Y1, but use the Y2 parameter's header.
                    For Each pipeTitle2 As AFTListItem In lst_TransientPipeSections.Items
                        pipeNum = CInt(Mid(pipeTitle2.Name.Replace("P", ""), 1, pipeTitle2.Name.IndexOf(Chr(9))))
                        pipeIndexTag = PipeIndexFromTag(pipeNum)
                        maxSect = PipeObj(pipeIndexTag).NSections
                        If ToUpperAFT(pipeTitle2.Name).Contains("INLET") Then
                            sectionTitle = ", Sta. 0 (Inlet)"
                        ElseIf ToUpperAFT(pipeTitle2.Name).Contains("OUTLET") Then
                            sectionTitle = ", Sta. " & maxSect.ToString & " (Outlet)"
                        Else
                            sectionTitle = ", Sta. " & Mid(pipeTitle2.Name, pipeTitle2.Name.IndexOf(Chr(9)) + 2)
                        End If
                        ' Same format as the Y1 titles, with the Y2 parameter's HeaderNoUnits.
                        NumSetTitles(i) = COMPDATA.PipeTransOutputParams(cmb_TransientPipeParametersY2.AFTListSelectedValue).HeaderNoUnits & " - " & "P" & pipeNum & " " & sectionTitle
                        i += 1
                    Next
                    ' The Y2 alert titles start at the first slot after the Y2 section titles.
                    If MaxDesignAlertExistsY2 And MinDesignAlertExistsY2 Then
                        NumSetTitles(i) = MaxDesignAlertDescriptionY2
                        NumSetTitles(i + 1) = MinDesignAlertDescriptionY2
                        ' With both alerts present, max is written to slot i and min to slot i +
                        ' 1.
                        i += 1
                    Else
                        ' With only one alert present, its title goes to slot i, and i is advanced
                        ' once after this block.
                        If MaxDesignAlertExistsY2 Then
                            NumSetTitles(i) = MaxDesignAlertDescriptionY2
                        End If
                        If MinDesignAlertExistsY2 Then
                            NumSetTitles(i) = MinDesignAlertDescriptionY2
                        End If
                    End If
                    ' Advances i past the Y2 entries written above.
                    i += 1
                End If

                ' s takes the Y1 parameter's output control name. The graph title uses it
                ' translated, and the left axis title uses it as is.
                If cmb_TransientPipeParameters.SelectedIndex > -1 Then
                    s = COMPDATA.PipeTransOutputParams(cmb_TransientPipeParameters.AFTListSelectedValue).OutputCtrlName
                End If
                'UPGRADE_TODO: The 'tag' property of System.Windows.Forms.ListBox has no related upgrade path. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4CF02165-D932-4343-997C-F09FFEEAD201"'
                TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, s, "", "", "", "")
                'UPGRADE_TODO: The 'tag' property of System.Windows.Forms.ListBox has no related upgrade path. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4CF02165-D932-4343-997C-F09FFEEAD201"'
                If cmb_TransientPipeParametersY2.AFTListSelectedValue > -1 And Not (cmb_TransientPipeParametersY2.AFTListSelectedValue = cmb_TransientPipeParameters.AFTListSelectedValue) Then
                    'UPGRADE_TODO: The 'tag' property of System.Windows.Forms.ListBox has no related upgrade path. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="4CF02165-D932-4343-997C-F09FFEEAD201"'
                    TempGraphTitle = TempGraphTitle & ", " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, COMPDATA.PipeTransOutputParams(cmb_TransientPipeParametersY2.AFTListSelectedValue).OutputCtrlName, "", "", "", "")
                End If
                ' Result: "<Y1>, <Y2> vs. Time". The Y2 part is added only when a different Y2
                ' parameter is selected.
                TempGraphTitle = TempGraphTitle & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
                ' The bottom axis is always Time. Units are appended only when UnitsExist accepts
                ' the combo text.
                TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
                ' Appends the X units, through AddParen, only when UnitsExist accepts them.
                If UnitsExist(cmb_TransientPipeXUnits.Text) Then
                    TempBottomTitle = TempBottomTitle & " " & AddParen(cmb_TransientPipeXUnits.Text, False)
                End If
                ' The left axis uses the untranslated Y1 name plus its units.
                TempLeftTitle = s
                If UnitsExist(cmb_TransientPipeYUnits.Text) Then
                    TempLeftTitle = TempLeftTitle & " " & AddParen(cmb_TransientPipeYUnits.Text, False)
                End If

                ' With no Y2 selection, s still holds the Y1 name, so the right axis title repeats
                ' it.
                If cmb_TransientPipeParametersY2.AFTListSelectedValue > -1 Then
                    s = COMPDATA.PipeTransOutputParams(cmb_TransientPipeParametersY2.AFTListSelectedValue).OutputCtrlName
                End If
                ' The right axis title gets units only when UnitsExist accepts the Y2 units text.
                TempRightTitle = s
                If UnitsExist(cmb_TransientPipeYUnitsY2.Text) Then
                    TempRightTitle = TempRightTitle & " " & AddParen(cmb_TransientPipeYUnitsY2.Text, False)
                End If

            ' Transient junction data: one title per listed junction, then the Y1 design alerts,
            ' then the Y2 handling.
            Case formusageEnum.formusageTransientWHJctData
                Dim IJJunc As Integer
                NumSeries = FORMGraph.GRA_Data.Series.Count
                ' Sized from the chart's series count.
                ReDim NumSetTitles(NumSeries)

                'Bug 4092. Right now (10/20/09) we are setting the graph titles in the
                'COMPGRAT.bas module BEFORE FORMTranView's MDI child call, which is
                'why we are not seeing FORMTranView's title selection in the graphing
                'form's graph. The fix would be to ensure that the FORMTranview
                ' code is done BEFORE graph setup. This is being done for you in 
                ' GridSetupAFT()...like GraphTransientWH[AtClickEventDefaultParameterSet]
                ' etc....

                Dim pinJ As Integer
                ' i starts at slot 1 and then serves as the next free slot for the alert and Y2
                ' titles.
                i = 1
                ' Each item's Value holds a junction tag. It is converted to an index so the title
                ' can come from JctObj's NumberAndName.
                For Each jctTitle As AFTListItem In lst_TransientJunctions.Items
                    pinJ = CInt(jctTitle.Value)
                    IJJunc = JctIndexFromTag(pinJ)
                    'UPGRADE_WARNING: Couldn't resolve default property of object JctIndexFromTag(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    NumSetTitles(i) = JctObj(IJJunc).NumberAndName(True, 1, True)
                    i += 1
                Next
                ' s is the Y1 parameter's output control name, untranslated. It is used for both
                ' the graph title and the left axis title.
                s = COMPDATA.JctTransGraphOutputParams(cmb_TransientJunctionsParameter.AFTListSelectedValue).OutputCtrlName
                ' The graph title reads "<Y1> vs. Time" and is replaced below when a distinct Y2
                ' parameter is selected.
                TempGraphTitle = s & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
                ' The bottom axis is Time, with units only when UnitsExist accepts the X units
                ' text.
                TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
                If UnitsExist(cmb_TransientJunctionsXUnits.Text) Then
                    TempBottomTitle = TempBottomTitle & " " & AddParen(cmb_TransientJunctionsXUnits.Text, False)
                End If
                ' The left axis is the Y1 name, with units only when UnitsExist accepts the Y
                ' units text.
                TempLeftTitle = s
                If UnitsExist(cmb_TransientJunctionsYUnits.Text) Then
                    TempLeftTitle = TempLeftTitle & " " & AddParen(cmb_TransientJunctionsYUnits.Text, False)
                End If

                ' Y1 alerts follow the junction titles and move i past whatever they write: two
                ' slots when both exist, one when only one does.
                If MaxDesignAlertExistsY1 And MinDesignAlertExistsY1 Then
                    NumSetTitles(i) = MaxDesignAlertDescriptionY1
                    'UPGRADE_WARNING: Couldn't resolve default property of object & i+1. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    NumSetTitles(i + 1) = MinDesignAlertDescriptionY1
                    i = i + 2
                Else
                    If MaxDesignAlertExistsY1 Then
                        NumSetTitles(i) = MaxDesignAlertDescriptionY1
                        i = i + 1
                    End If
                    If MinDesignAlertExistsY1 Then
                        NumSetTitles(i) = MinDesignAlertDescriptionY1
                        i = i + 1
                    End If
                End If

                ' Y2 is used only when its SelectedIndex is above 0 and it differs from Y1. Slot
                ' i, the first slot after the Y1 titles, gets the Y2 item name prefixed to its
                ' current content.
                If cmb_TransientJunctionsParameterY2.SelectedIndex > 0 And Not (cmb_TransientJunctionsParameterY2.AFTListSelectedValue = cmb_TransientJunctionsParameter.AFTListSelectedValue) Then
                    NumSetTitles(i) = cmb_TransientJunctionsParameterY2.SelectedItem.name & " - " & NumSetTitles(i)
                    ' With a distinct Y2 parameter, the graph title becomes "<Y1>, <Y2> vs. Time".
                    ' Without one, TempRightTitle is left as it was before this call.
                    TempGraphTitle = COMPDATA.JctTransGraphOutputParams(cmb_TransientJunctionsParameter.AFTListSelectedValue).OutputCtrlName & ", " & COMPDATA.JctTransGraphOutputParams(cmb_TransientJunctionsParameterY2.AFTListSelectedValue).OutputCtrlName & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
                    s = COMPDATA.JctTransGraphOutputParams(cmb_TransientJunctionsParameterY2.AFTListSelectedValue).OutputCtrlName
                    ' The right axis title is the Y2 name, with units only when UnitsExist accepts
                    ' them.
                    If UnitsExist(cmb_TransientJunctionsY2Units.Text) Then
                        TempRightTitle = s & " " & AddParen(cmb_TransientJunctionsY2Units.Text, False)
                    Else
                        TempRightTitle = s
                    End If

                    ' The Y2 alert titles are written starting at the same slot i, so they can
                    ' replace the prefixed title written above.
                    If MaxDesignAlertExistsY2 And MinDesignAlertExistsY2 Then
                        NumSetTitles(i) = MaxDesignAlertDescriptionY2
                        NumSetTitles(i + 1) = MinDesignAlertDescriptionY2
                        i = i + 1
                    Else
                        If MaxDesignAlertExistsY2 Then
                            NumSetTitles(i) = MaxDesignAlertDescriptionY2
                        End If
                        If MinDesignAlertExistsY2 Then
                            NumSetTitles(i) = MinDesignAlertDescriptionY2
                        End If
                    End If

                End If

            ' Profile graph. Titles are indexed by parameter pass (Y1, then optional Y2), then by
            ' profile group, then by plot. A parallel visibility flag is set for each title.
            Case formusageEnum.formusageGraphProfile
                ' ProfilePlots is walked from item 1, so its count minus one is the number of
                ' plots. When that is zero the method returns with NumSetTitles still at its
                ' single slot.
                NumSeries = FORMGraph.GraphGrTransObj.ProfilePlots.Count() - 1
                If NumSeries = 0 Then ' No plots exist on graph
                    Exit Sub
                End If
                Dim maxSeriesNeeded As Integer
                Dim paramEnumCurr As Integer
                Dim paramNameCurr As String
                Dim paramFilePipeEnum As transFilePipeEnum
                Dim stringSS As String = ""
                Dim ProfileIndex As Integer

                ' One pass for Y1, or two when a Y2 parameter is selected (-1 means none).
                maxSeriesNeeded = 1
                If cmb_ProfileParametersY2.AFTListSelectedValue > -1 Then
                    maxSeriesNeeded = 2
                End If
                ' Sized as plots × groups × passes + 1. Example: NumProfilePlots 3, 2 groups and a
                ' Y2 parameter give an upper bound of 13, and the Y2 titles start at slot 7.
                ReDim NumSetTitles(FORMGraph.GraphGrTransObj.NumProfilePlots * FORMGraph.GraphGrTransObj.ProfileGroups.Count * maxSeriesNeeded + 1)
                ' NumSetTitlesVisible uses the same indexes as NumSetTitles, so each title has its
                ' own visibility flag.
                ReDim NumSetTitlesVisible(FORMGraph.GraphGrTransObj.NumProfilePlots * FORMGraph.GraphGrTransObj.ProfileGroups.Count * maxSeriesNeeded + 1)

                paramFilePipeEnum = cmb_ProfileParameters.SelectedItem.value
                ' Pass 1 reads the Y1 combo and pass 2 reads the Y2 combo. paramFilePipeEnum
                ' decides the elevation handling and the transient header lookup.
                For seriesCounter As Integer = 1 To maxSeriesNeeded
                    If seriesCounter = 1 Then
                        paramFilePipeEnum = cmb_ProfileParameters.SelectedItem.value
                    Else
                        paramFilePipeEnum = cmb_ProfileParametersY2.SelectedItem.value
                    End If

                    ' The prefix is reset on each pass.
                    stringSS = ""

                    ' And binds tighter than Or, so the prefix applies to transient WH with
                    ' transient data, or to any XTS analysis.
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH And TransientDataExists Or
                        FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                        ' The "Steady-State " prefix is put only on steady-state plot titles
                        ' further below, and never on elevation ones.
                        stringSS = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Steady-State", "", "", "", "") & " "
                    End If
                    'Puts the parameter type before the group headers if it is transient
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH And TransientDataExists Then
                        ' Transient WH with data uses the pipe output parameter's HeaderNoUnits on
                        ' both passes. Otherwise the name comes from the Y1 or Y2 combo item.
                        paramNameCurr = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, COMPDATA.PipeTransOutputParams(paramFilePipeEnum).HeaderNoUnits, "", "", "", "")
                    ElseIf seriesCounter = 1 Then
                        paramNameCurr = LanguageObj.GetLangString(
                        LangGroupEnum.langgroupGRAPH_INFO, cmb_ProfileParameters.SelectedItem.name, "", "", "", "")
                    Else
                        paramNameCurr = LanguageObj.GetLangString(
                        LangGroupEnum.langgroupGRAPH_INFO, cmb_ProfileParametersY2.SelectedItem.name, "", "", "", "")
                    End If

                    ' Pass 1 starts at slot 1.
                    i = 1

                    'add times at which plot time history data has been saved
                    If seriesCounter = 2 Then
                        ' Pass 2 starts right after every Y1 title, at plots × groups + 1.
                        i = FORMGraph.GraphGrTransObj.NumProfilePlots * FORMGraph.GraphGrTransObj.ProfileGroups.Count + 1
                    End If

                    ' The group loop is outside the plot loop, so titles run group by group: all
                    ' plots for the first group, then all plots for the next.
                    For n As Integer = 0 To FORMGraph.GraphGrTransObj.ProfileGroups.Count() - 1
                        For m As Integer = 1 To FORMGraph.GraphGrTransObj.ProfilePlots.Count - 1
                            ' The plot value's ToString is a default title. It stays only for plot
                            ' kinds the Select below does not handle.
                            NumSetTitles(i) = FORMGraph.GraphGrTransObj.ProfilePlots(m).ToString()
                            ' Titles are visible unless a rule below hides them.
                            NumSetTitlesVisible(i) = True
                            ' For elevation, on either pass, only the steady-state title stays
                            ' visible. The max, min, design alert and animation entries are
                            ' hidden, and kinds not listed keep True.
                            If paramFilePipeEnum = transFilePipeEnum.transFilePipeElevation Then
                                Select Case seriesCounter
                                    Case 1
                                        Select Case FORMGraph.GraphGrTransObj.ProfilePlots(m)
                                            Case paramValEnum.paramValMax
                                                NumSetTitlesVisible(i) = False
                                            Case paramValEnum.paramValMin
                                                NumSetTitlesVisible(i) = False
                                            Case paramValEnum.paramValDesignAlertMax
                                                NumSetTitlesVisible(i) = False
                                            Case paramValEnum.paramValDesignAlertMin
                                                NumSetTitlesVisible(i) = False
                                            Case paramValEnum.paramValSteadyState
                                                NumSetTitlesVisible(i) = True
                                            Case paramValEnum.paramValAnimateOutfile
                                                NumSetTitlesVisible(i) = False
                                            Case paramValEnum.paramValAnimateSolver
                                                NumSetTitlesVisible(i) = False
                                        End Select
                                    Case 2
                                        Select Case FORMGraph.GraphGrTransObj.ProfilePlots(m)
                                            Case paramValEnum.paramValMax
                                                NumSetTitlesVisible(i) = False
                                            Case paramValEnum.paramValMin
                                                NumSetTitlesVisible(i) = False
                                            Case paramValEnum.paramValDesignAlertMax
                                                NumSetTitlesVisible(i) = False
                                            Case paramValEnum.paramValDesignAlertMin
                                                NumSetTitlesVisible(i) = False
                                            Case paramValEnum.paramValSteadyState
                                                NumSetTitlesVisible(i) = True
                                            Case paramValEnum.paramValAnimateOutfile
                                                NumSetTitlesVisible(i) = False
                                            Case paramValEnum.paramValAnimateSolver
                                                NumSetTitlesVisible(i) = False
                                        End Select
                                End Select
                            Else
                                ' For other parameters, each plot kind is hidden when its matching
                                ' Y1 or Y2 flag in ParameterCurrent is False.
                                Select Case seriesCounter
                                    Case 1
                                        Select Case FORMGraph.GraphGrTransObj.ProfilePlots(m)
                                            Case paramValEnum.paramValMax
                                                If ParameterCurrent.Y1Maximum = False Then
                                                    NumSetTitlesVisible(i) = False
                                                End If
                                            Case paramValEnum.paramValMin
                                                If ParameterCurrent.Y1Minimum = False Then
                                                    NumSetTitlesVisible(i) = False
                                                End If
                                            Case paramValEnum.paramValDesignAlertMax
                                                If ParameterCurrent.Y1DesignAlerts = False Then
                                                    NumSetTitlesVisible(i) = False
                                                End If
                                            Case paramValEnum.paramValDesignAlertMin
                                                If ParameterCurrent.Y1DesignAlerts = False Then
                                                    NumSetTitlesVisible(i) = False
                                                End If
                                            ' Steady state is hidden when its flag is off, but a
                                            ' steady analysis always shows it.
                                            Case paramValEnum.paramValSteadyState
                                                If ParameterCurrent.Y1SteadyState = False Then
                                                    NumSetTitlesVisible(i) = False
                                                End If
                                                If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady) Then
                                                    NumSetTitlesVisible(i) = True
                                                End If
                                        End Select
                                    ' The second pass applies the same rules using the Y2 flags.
                                    Case 2
                                        Select Case FORMGraph.GraphGrTransObj.ProfilePlots(m)
                                            Case paramValEnum.paramValMax
                                                If ParameterCurrent.Y2Maximum = False Then
                                                    NumSetTitlesVisible(i) = False
                                                End If
                                            Case paramValEnum.paramValMin
                                                If ParameterCurrent.Y2Minimum = False Then
                                                    NumSetTitlesVisible(i) = False
                                                End If
                                            Case paramValEnum.paramValDesignAlertMax
                                                If ParameterCurrent.Y2DesignAlerts = False Then
                                                    NumSetTitlesVisible(i) = False
                                                End If
                                            Case paramValEnum.paramValDesignAlertMin
                                                If ParameterCurrent.Y2DesignAlerts = False Then
                                                    NumSetTitlesVisible(i) = False
                                                End If
                                            ' As for Y1, the Y2 steady-state title is always shown
                                            ' for a steady analysis.
                                            Case paramValEnum.paramValSteadyState
                                                If ParameterCurrent.Y2SteadyState = False Then
                                                    NumSetTitlesVisible(i) = False
                                                End If
                                                If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady) Then
                                                    NumSetTitlesVisible(i) = True
                                                End If
                                        End Select
                                End Select
                            End If

                            ' Builds the display text for each plot kind, replacing the ToString
                            ' default.
                            Select Case FORMGraph.GraphGrTransObj.ProfilePlots(m)
                                Case paramValEnum.paramValAnimateOutfile, paramValEnum.paramValAnimateSolver
                                    ' Animation titles end with a tab. The group name is later
                                    ' inserted just before that tab.
                                    NumSetTitles(i) = paramNameCurr & Chr(9)
                                Case paramValEnum.paramValMax
                                    ' Max and min titles are the translated "Max" or "Min"
                                    ' followed by the parameter name.
                                    NumSetTitles(i) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Max", "", "", "", "") & " " & paramNameCurr
                                Case paramValEnum.paramValMin
                                    NumSetTitles(i) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Min", "", "", "", "") & " " & paramNameCurr
                                Case paramValEnum.paramValSteadyState
                                    ' Elevation steady-state titles carry no "Steady-State"
                                    ' prefix.
                                    If paramFilePipeEnum = transFilePipeEnum.transFilePipeElevation Then
                                        NumSetTitles(i) = paramNameCurr
                                    Else
                                        NumSetTitles(i) = stringSS & paramNameCurr
                                    End If
                                ' Design alert titles use the alert description for the pass, Y1
                                ' or Y2.
                                Case paramValEnum.paramValDesignAlertMax
                                    If seriesCounter = 1 Then
                                        NumSetTitles(i) = MaxDesignAlertDescriptionY1
                                    ElseIf seriesCounter = 2 Then
                                        NumSetTitles(i) = MaxDesignAlertDescriptionY2
                                    End If
                                Case paramValEnum.paramValDesignAlertMin
                                    If seriesCounter = 1 Then
                                        NumSetTitles(i) = MinDesignAlertDescriptionY1
                                    ElseIf seriesCounter = 2 Then
                                        NumSetTitles(i) = MinDesignAlertDescriptionY2
                                    End If
                            End Select

                            ' A group value above 0 adds " - <group name>" to the title, and group
                            ' 0 adds nothing. Example: "<name>", tab becomes "<name> - <group>",
                            ' tab, so the group name lands before the tab.
                            If FORMGraph.GraphGrTransObj.ProfileGroups.Item(n) > 0 Then
                                If NumSetTitles(i).Contains(Chr(9)) Then
                                    NumSetTitles(i) = NumSetTitles(i).Replace(Chr(9), " - " & FORMGraph.GraphGrTransObj(FORMGraph.GraphGrTransObj.ProfileGroups.Item(n)).GroupName & Chr(9))
                                Else
                                    NumSetTitles(i) = NumSetTitles(i) & " - " & FORMGraph.GraphGrTransObj(FORMGraph.GraphGrTransObj.ProfileGroups.Item(n)).GroupName
                                End If
                            End If

                            ' Advances one slot per plot per group.
                            i = i + 1
                        Next m
                    Next n
                Next seriesCounter

            ' Solutions: one title per checked parameter, in checked order, starting at slot 1.
            Case formusageEnum.formusageGraphSolutions
                NumSeries = chklst_SolutionsParameters.CheckedItems.Count()
                ReDim NumSetTitles(NumSeries)
                j = 0

                With chklst_SolutionsParameters
                    ' Indexes CheckedItems directly, so unchecked items are skipped without
                    ' testing each one.
                    For i = 0 To .CheckedItems.Count - 1
                        j = j + 1
                        NumSetTitles(j) = chklst_SolutionsParameters.CheckedItems(i).Name
                    Next i
                End With

            ' XTS data: one title per checked object for the Y parameter, followed by one per
            ' checked object for Y2 when a Y2 parameter is selected.
            Case formusageEnum.formusageTransientXTSData
                'cmb_NodeParameter.AFTListSelectedValue = Node Parameter
                'cmb_XTSTypes.AFTListSelectedValue = ObjType tag
                'unless Node Parameter was changed, cmb_XTSTypes.AFTListSelectedValue is the same as cmb_NodeParameter
                Dim NumCheckedItemsY2 As Integer
                Dim ComboYName As AFTComboBox
                Dim ObjectNumberName As String
                Dim Tag As Integer

                ' The count comes from CalcNumPlots, which also receives ErrorFlag. It is doubled
                ' when a Y2 parameter is selected (-1 means none), and NumCheckedItemsY2 becomes
                ' the number of passes.
                NumSeries = CalcNumPlots(ErrorFlag)
                NumCheckedItemsY2 = 1
                If Not cmb_XTSParameterY2.AFTListSelectedValue = -1 Then
                    NumSeries *= 2
                    NumCheckedItemsY2 = 2
                End If

                ' Sized before the loops. An early exit inside them leaves the remaining slots
                ' empty.
                ReDim NumSetTitles(NumSeries)

                j = 0
                ' Pass 1 reads cmb_XTSParameterY and pass 2 reads cmb_XTSParameterY2. Each pass
                ' walks the same checked objects.
                For tempCounter As Integer = 1 To NumCheckedItemsY2
                    If tempCounter = 1 Then
                        ComboYName = cmb_XTSParameterY
                    Else
                        ComboYName = cmb_XTSParameterY2
                    End If

                    ' j is not reset between passes, so Y2 titles follow all Y1 titles. Example: 3
                    ' checked objects with Y2 fill slots 1 to 3 for Y1 and 4 to 6 for Y2.
                    For i = 0 To chklst_XTSObjects.CheckedItems.Count - 1
                        j = j + 1

                        'Evaluating the Object Number from .Value
                        Tag = ToSTR(chklst_XTSObjects.CheckedItems(i).Value)

                        ' The checked item's Value, as text, becomes Tag through implicit
                        ' conversion. If no object type is selected the method returns at once,
                        ' with titles written only up to this point.
                        If cmb_XTSTypes.SelectedIndex < 0 Then
                            Exit Sub
                        End If
                        'Special case for pipetransient object type
                        'UPGRADE_WARNING: Couldn't resolve default property of object cmb_XTSTypes.Items(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'

                        If cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value = objtypesEnum.objtypePipeTransient Then
                            ' For the pipe transient type, the tag is converted to a pipe index
                            ' and the title is "<param> - Pipe <number and name>".
                            Tag = PipeIndexFromTag(Tag)
                            'UPGRADE_WARNING: Couldn't resolve default property of object PipeIndexFromTag(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            'UPGRADE_WARNING: Couldn't resolve default property of object PipeObj(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            'UPGRADE_WARNING: Couldn't resolve default property of object PipeObj().NumberAndName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            ObjectNumberName = PipeObj(Tag).NumberAndName(False, 1, True)
                            'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            NumSetTitles(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, ComboYName.AFTListSelectedNameText(), "", "", "", "") & " - " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & ObjectNumberName
                        Else
                            ' Every other type is treated as a junction and labelled "<param> -
                            ' Junction <number and name>".
                            Tag = JctIndexFromTag(Tag)
                            'UPGRADE_WARNING: Couldn't resolve default property of object JctIndexFromTag(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            'UPGRADE_WARNING: Couldn't resolve default property of object JctObj(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            'UPGRADE_WARNING: Couldn't resolve default property of object JctObj().NumberAndName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            ObjectNumberName = JctObj(Tag).NumberAndName(False, 1, True)
                            'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            NumSetTitles(j) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, ComboYName.AFTListSelectedNameText(), "", "", "", "") & " - " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction", "", "", "", "") & " " & ObjectNumberName
                        End If
                    Next i
                Next tempCounter

            ' Slurry system curve. When the pump curve is shown it takes slot 1 and the system
            ' curve slot 2; otherwise the system curve is alone in slot 1.
            Case formusageEnum.formusageGraphSlurrySystemCurve ' Control series 01 is always the pump curve
                ' Without the pump curve, only the system curve title is created.
                If chk_SlurryShowPumpCurve.Checked = False Then
                    ReDim NumSetTitles(1)
                    NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                    NumSeries = 1
                Else
                    ' With the pump curve, it comes first and the system curve second, giving two
                    ' slots.
                    ReDim NumSetTitles(2)
                    NumSetTitles(1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, tempPumpString & " Curve", "", "", "", "")
                    NumSetTitles(2) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                    NumSeries = 2
                End If
                ' The water curve title is always appended last. Preserve keeps the existing
                ' titles, so both boxes checked give pump, system and water in slots 1 to 3.
                If chk_SlurryShowWaterCurve.Checked = True Then
                    NumSeries += 1
                    'UPGRADE_WARNING: Couldn't resolve default property of object NumSetTitles.Length. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    ReDim Preserve NumSetTitles(NumSeries)
                    NumSetTitles(NumSeries) = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Water System Curve", "", "", "", "")
                End If

            ' Force data. The graph, bottom, left and right titles are all built from the fixed
            ' word "Force", and each checked force gets one title per series set.
            Case formusageEnum.formusageTransientWHForceData
                s = "Force"
                ' The number of series sets. It becomes 2 only when a Y2 selection exists and its
                ' units text is accepted by UnitsExist.
                Dim seriesCount As Integer = 1
                ' The graph title reads "Force vs. Time" after translation.
                TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, s, "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
                ' The bottom axis is Time, with units only when UnitsExist accepts them.
                TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
                If UnitsExist(cmb_XUnits_Forces.Text) Then
                    TempBottomTitle = TempBottomTitle & " " & AddParen(cmb_XUnits_Forces.Text, False)
                End If
                ' The left axis uses the untranslated word plus its units.
                TempLeftTitle = s
                If UnitsExist(cmb_YUnits_Forces.Text) Then
                    TempLeftTitle = TempLeftTitle & " " & AddParen(cmb_YUnits_Forces.Text, False)
                End If

                TempRightTitle = s
                ' -1 means no second Y axis. The right title then stays the plain word, and only
                ' one set of titles is made.
                If (cmb_YUnits_ForcesY2.AFTListSelectedValue = -1) Then
                    'do nothing in the event there is no parameter type selected for the second Y axis
                ElseIf UnitsExist(cmb_YUnits_ForcesY2.Text) Then
                    TempRightTitle = TempRightTitle & " " & AddParen(cmb_YUnits_ForcesY2.Text, False)
                    seriesCount = 2
                End If

                ' Sized as checked forces × series sets, and slot 0 is again unused.
                ReDim NumSetTitles(chklst_Forces.CheckedItems.Count * seriesCount)
                For i = 0 To chklst_Forces.CheckedItems.Count - 1
                    ' The first set fills slots 1 up to the checked count, in checked order.
                    NumSetTitles(i + 1) = chklst_Forces.CheckedItems(i).name
                Next

                If (seriesCount = 2) Then
                    For i = 0 To chklst_Forces.CheckedItems.Count - 1
                        ' The second set repeats the same names at an offset of the checked count.
                        ' Example: 2 checked forces fill slots 1 and 2 and then slots 3 and 4 with
                        ' the same names.
                        NumSetTitles(i + chklst_Forces.CheckedItems.Count + 1) = chklst_Forces.CheckedItems(i).name
                    Next
                End If

            ' PFA: each chart series' existing LegendText is copied in order, so series 0 goes to
            ' slot 1. The array has one more slot than series, and the last slot is left empty.
            Case formusageEnum.formusagePFA
                'some way to put titles together - note PFA will eventually move into analysis so keep it generalized to concurrent functionality
                ReDim NumSetTitles(FORMGraph.GRA_Data.Series.Count + 1)
                For j = 0 To FORMGraph.GRA_Data.Series.Count - 1
                    NumSetTitles(j + 1) = FORMGraph.GRA_Data.Series.Item(j).LegendText
                Next
        End Select

    End Sub
End Class
