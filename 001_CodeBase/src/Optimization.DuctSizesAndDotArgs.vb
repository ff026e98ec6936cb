' Prepares discrete duct sizes and dumps optimizer state. SetupDuctDiscreteSizes reads a size
' range's list of width-height pairs and reduces it to two sorted lists of distinct widths and
' distinct heights, which it stores back on the same PipeSizeRange entry. WriteBigDotArgs reads
' the module-level optimizer scalars and arrays and, when asked, writes them as label/value lines
' to a text file. The two routines share no state with each other and work only on module-level
' data.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts
Imports DevExpress.XtraPrinting
Imports System.IO.Directory
Imports DevExpress

Partial Module Optimization

#Region " DISCRETE OPT"

    '''<summary>
    '''  Builds the sorted discrete width and height lists of a duct PipeSizeRange from its DiscreteSizeList
    '''</summary>
    Public Sub SetupDuctDiscreteSizes(ByRef PipeRangeName As String)
        Dim i, Ipsr, j, k As Int32
        Dim Found As Boolean
        Ipsr = GetPipeSizeRangeNumber(PipeRangeName)
        If Ipsr = 0 Then Exit Sub 'Not a valid PipeSizeRange
        ' Only ranges whose Geometry equals 4 get width and height lists; any other range is left
        ' unchanged.
        If PipeSizeRange(Ipsr).Geometry <> 4 Then Exit Sub
        With PipeSizeRange(Ipsr)
            ' Clearing the counts and lists first makes each call rebuild from scratch, so a
            ' second call leaves no stale entries; ReDim Preserve on a Nothing array simply
            ' allocates a new one.
            .NumDiscreteWidths = 0
            .NumDiscreteHeights = 0
            .DiscreteWidthList = Nothing
            .DiscreteHeightList = Nothing

            ' Collects distinct values by linear search in first-seen order. For sizes 10x6, 12x6
            ' and 10x8 the widths become 10, 12 and the heights 6, 8. The lists are 1-based, so
            ' element 0 stays unused.
            For i = 1 To .NumDiscreteSizes
                Found = False
                For j = 1 To .NumDiscreteWidths
                    ' Two widths count as the same when NearRealNumbers accepts them with the
                    ' 0.99999 argument, so values that differ only slightly are not added twice.
                    If NearRealNumbers(.DiscreteSizeList(i).TrueDuctWidth, .DiscreteWidthList(j).TrueDuctWidth, 0.99999) Then
                        Found = True
                        Exit For
                    End If
                Next j
                If Not Found Then
                    .NumDiscreteWidths = .NumDiscreteWidths + 1
                    ' Grows the list by one slot per new value, keeping the entries already
                    ' stored.
                    ReDim Preserve .DiscreteWidthList(.NumDiscreteWidths)
                    .DiscreteWidthList(.NumDiscreteWidths).TrueDuctWidth = .DiscreteSizeList(i).TrueDuctWidth
                End If

                Found = False
                For j = 1 To .NumDiscreteHeights
                    ' Heights are deduplicated independently of widths, so the two lists can
                    ' differ in length and no longer record which width was paired with which
                    ' height.
                    If NearRealNumbers(.DiscreteSizeList(i).TrueDuctHeight, .DiscreteHeightList(j).TrueDuctHeight, 0.99999) Then
                        Found = True
                        Exit For
                    End If
                Next j
                If Not Found Then
                    .NumDiscreteHeights = .NumDiscreteHeights + 1
                    ReDim Preserve .DiscreteHeightList(.NumDiscreteHeights)
                    .DiscreteHeightList(.NumDiscreteHeights).TrueDuctHeight = .DiscreteSizeList(i).TrueDuctHeight
                End If
            Next i

            'Sort ascending
            If .NumDiscreteWidths > 0 Then
                ' Values are copied into a plain Double array because Sort_Double_Array takes
                ' doubles and a count. They are then written back in ascending order over the same
                ' 1-based slots.
                Dim SortArray(.NumDiscreteWidths) As Double
                For j = 1 To .NumDiscreteWidths
                    SortArray(j) = .DiscreteWidthList(j).TrueDuctWidth
                Next j
                Call Sort_Double_Array(SortArray, .NumDiscreteWidths, sortEnum.sortAscending)
                For j = 1 To .NumDiscreteWidths
                    .DiscreteWidthList(j).TrueDuctWidth = SortArray(j)
                    ' TrueDiameter is given the same value as the width, so code reading either
                    ' field of a width entry sees the sorted size.
                    .DiscreteWidthList(j).TrueDiameter = SortArray(j)
                Next j
            End If
            If .NumDiscreteHeights > 0 Then
                ' This SortArray is a separate block-scoped array sized for the heights; the
                ' heights go through the same copy, sort and write-back steps.
                Dim SortArray(.NumDiscreteHeights) As Double
                For k = 1 To .NumDiscreteHeights
                    SortArray(k) = .DiscreteHeightList(k).TrueDuctHeight
                Next k
                Call Sort_Double_Array(SortArray, .NumDiscreteHeights, sortEnum.sortAscending)
                For k = 1 To .NumDiscreteHeights
                    .DiscreteHeightList(k).TrueDuctHeight = SortArray(k)
                    .DiscreteHeightList(k).TrueDiameter = SortArray(k)
                Next k
            End If
        End With
    End Sub

#End Region

#Region ""

    '''<summary>
    '''  Writes the optimizer input arguments to BigDotArgs.txt
    '''</summary>
    Public Sub WriteBigDotArgs(ByRef IGOTO As Int32, Optional ByRef ToFile As Boolean = False)

        Dim f As Int32
        Dim idv As Int32
        Dim icon As Int32
        Dim i As Int32
        Dim j As Int32
        Dim igo As Int32
        Dim iop As Int32
        Dim ink As Int32
        Dim idg As Int32
        Dim ilow As Int32
        Dim iup As Int32
        Dim iob As Int32
        Dim icn As Int32
        Dim img As Int32
        Dim i22 As Int32
        Dim i11 As Int32
        Dim i77 As Int32
        Dim i33 As Int32

        ' Output happens only when ToFile is True; with the default False nothing is written.
        ' OpenMode.Output replaces any earlier contents of the file on each call.
        If ToFile Then
            f = FreeFile
            FileOpen(f, BuildFilePath("BigDotArgs.txt", 7, 0), OpenMode.Output)
        End If

        If ToFile Then
            ' Each line is a label, then " = ," and then the value, so the file reads as two
            ' comma-separated columns. IGOTO is passed ByRef but is only read here.
            PrintLine(f, "IGOTO = ," & IGOTO)
            PrintLine(f, "Method = ," & Method)
            PrintLine(f, "IPRINT = ," & IPRINT)
            PrintLine(f, "NumDesignVariables = ," & NumDesignVariables)
            PrintLine(f, "NumConstraints = ," & NumConstraints)
            ' Each array is preceded by its upper bound and then printed from index 1, so index 0
            ' is never written.
            PrintLine(f, "DesignVariableValue Bound = ," & VB.UBound(DesignVariableValue))
            For idv = 1 To UBound(DesignVariableValue)
                PrintLine(f, "DesignVariableValue (" & ToSTR(idv) & ") = ," & DesignVariableValue(idv))
            Next idv
            PrintLine(f, "DesignVariableLowerBound Bound = ," & UBound(DesignVariableLowerBound))
            For idv = 1 To UBound(DesignVariableLowerBound)
                PrintLine(f, "DesignVariableLowerBound (" & ToSTR(idv) & ") = ," & DesignVariableLowerBound(idv))
            Next idv
            PrintLine(f, "DesignVariableUpperBound Bound = ," & UBound(DesignVariableUpperBound))
            For idv = 1 To UBound(DesignVariableUpperBound)
                PrintLine(f, "DesignVariableUpperBound (" & ToSTR(idv) & ") = ," & DesignVariableUpperBound(idv))
            Next idv
            PrintLine(f, "Objective = ," & objective)
            PrintLine(f, "MinMax = ," & MinMax)
            PrintLine(f, "ConstraintValue Bound = ," & UBound(ConstraintValue))
            For icon = 1 To UBound(ConstraintValue)
                PrintLine(f, "ConstraintValue (" & ToSTR(icon) & ") = ," & ConstraintValue(icon))
            Next icon
            PrintLine(f, "RPRM Bound = ," & UBound(RPRM))
            For i = 1 To UBound(RPRM)
                PrintLine(f, "RPRM (" & ToSTR(i) & ") = ," & RPRM(i))
            Next i
            PrintLine(f, "IPRM Bound = ," & UBound(IPRM))
            For j = 1 To UBound(IPRM)
                PrintLine(f, "IPRM (" & ToSTR(j) & ") = ," & IPRM(j))
            Next j
            PrintLine(f, "WK Bound = ," & UBound(WK))
            For igo = 1 To UBound(WK)
                ' Only nonzero work-array entries are printed. The Bound line still gives the full
                ' size, and an index missing from the dump means that entry was zero.
                If WK(igo) <> 0 Then
                    PrintLine(f, "WK (" & ToSTR(igo) & ") = ," & WK(igo))
                End If
            Next igo
            PrintLine(f, "NRWK = ," & NRWK)
            PrintLine(f, "IWK Bound = ," & UBound(IWK))
            For iop = 1 To UBound(IWK)
                If IWK(iop) <> 0 Then
                    PrintLine(f, "IWK (" & ToSTR(iop) & ") = ," & IWK(iop))
                End If
            Next iop
            PrintLine(f, "NRIWK = ," & NRIWK)

            ' DISCRT and IDISCR are printed in full, zeros included, unlike WK and IWK.
            PrintLine(f, "DISCRT Bound = ," & UBound(DISCRT))
            For ink = 1 To UBound(DISCRT)
                PrintLine(f, "DISCRT (" & ToSTR(ink) & ") = ," & DISCRT(ink))
            Next ink
            PrintLine(f, "IDISCR Bound = ," & UBound(IDISCR))
            For idg = 1 To UBound(IDISCR)
                PrintLine(f, "IDISCR (" & ToSTR(idg) & ") = ," & IDISCR(idg))
            Next idg
        Else
            For ilow = 1 To UBound(DesignVariableValue)
            Next ilow
            For iup = 1 To UBound(DesignVariableLowerBound)
            Next iup
            For iob = 1 To UBound(DesignVariableUpperBound)
            Next iob
            For icn = 1 To UBound(ConstraintValue)
            Next icn
            For img = 1 To UBound(RPRM)
            Next img
            For ilow = 1 To UBound(IPRM)
            Next ilow
            For i22 = 1 To UBound(WK)
            Next i22

            For i11 = 1 To UBound(IWK)
            Next i11

            For i77 = 1 To UBound(DISCRT)
            Next i77

            For i33 = 1 To UBound(IDISCR)
            Next i33
        End If
        FileClose(f)
    End Sub

#End Region

End Module
