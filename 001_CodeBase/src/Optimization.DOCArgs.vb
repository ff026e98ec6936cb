' Writes the optimizer's shared module state to a text file as one "name = ,value" line per item
' when ToFile is True. Arrays get a Bound line holding their UBound, followed by their elements
' from index 1 upward, so element 0 is never written. The work arrays WK and IWK and the
' ConstraintValue array list only their nonzero elements, while their Bound lines still give the
' full size. The file is opened, filled and closed within one call, so each dump replaces the
' previous one.
Partial Module Optimization

    ''' <summary>
    ''' IGOTO is only read here, for the first line of the dump. ToFile defaults to False, and in
    ''' that case no file is opened and nothing is written.
    ''' </summary>
    Sub WriteDOCArgs(ByRef IGOTO As Integer, Optional ByRef ToFile As Boolean = False)
        Dim fnum As Integer, i As Integer
        If ToFile Then
            ' FreeFile returns a file number not currently in use. When ToFile is False, fnum
            ' stays 0, but every file call is guarded by the same flag, so it is never used.
            fnum = FreeFile()
            ' OpenMode.Output creates the file or empties an existing one, which is why each call
            ' overwrites the last dump rather than adding to it.
            FileOpen(fnum, BuildFilePath("DotArgs.txt", 7, 0), OpenMode.Output)
        End If
        If ToFile Then
            ' The comma after "=" splits label and value into separate fields when the file is
            ' opened as comma-separated text. For example, an IGOTO of 3 gives the line "IGOTO =
            ' ,3".
            PrintLine(fnum, "IGOTO = ," & IGOTO)
            PrintLine(fnum, "IPRINT = ," & IPRINT)
            ' UBound needs an allocated array, so every array dumped here must exist before the
            ' call. An array whose UBound is 0 gets its Bound line and no element lines, because
            ' the loops start at 1.
            PrintLine(fnum, "DesignVariableValue Bound = ," & UBound(DesignVariableValue))
            For i = 1 To UBound(DesignVariableValue)
                PrintLine(fnum, "DesignVariableValue (" & ToSTR(i) & ") = ," & DesignVariableValue(i))
            Next
            ' This loop takes its upper limit from DesignVariableValue and has no Bound line of
            ' its own. ContinuousDesignVariableValue therefore needs at least as many elements, or
            ' indexing past its end throws.
            For i = 1 To UBound(DesignVariableValue)
                PrintLine(fnum, "ContinuousDesignVariableValue (" & ToSTR(i) & ") = ," & ContinuousDesignVariableValue(i))
            Next
            PrintLine(fnum, "DesignVariableLowerBound Bound = ," & UBound(DesignVariableLowerBound))
            For i = 1 To UBound(DesignVariableLowerBound)
                PrintLine(fnum, "DesignVariableLowerBound (" & ToSTR(i) & ") = ," & DesignVariableLowerBound(i))
            Next
            PrintLine(fnum, "DesignVariableUpperBound Bound = ," & UBound(DesignVariableUpperBound))
            For i = 1 To UBound(DesignVariableUpperBound)
                PrintLine(fnum, "DesignVariableUpperBound (" & ToSTR(i) & ") = ," & DesignVariableUpperBound(i))
            Next
            PrintLine(fnum, "NumDesignVariables = ," & NumDesignVariables)
            PrintLine(fnum, "NumConstraints = ," & NumConstraints)
            PrintLine(fnum, "ContinuousObjective = ," & ContinuousObjective)
            PrintLine(fnum, "ContinuousConstraintValue Bound = ," & UBound(ContinuousConstraintValue))
            For i = 1 To UBound(ContinuousConstraintValue)
                PrintLine(fnum, "ContinuousConstraintValue (" & ToSTR(i) & ") = ," & ContinuousConstraintValue(i))
            Next
            PrintLine(fnum, "IDISCR Bound = ," & UBound(IDISCR))
            For i = 1 To UBound(IDISCR)
                PrintLine(fnum, "IDISCR (" & ToSTR(i) & ") = ," & IDISCR(i))
            Next
            PrintLine(fnum, "DISCRT Bound = ," & UBound(DISCRT))
            For i = 1 To UBound(DISCRT)
                PrintLine(fnum, "DISCRT (" & ToSTR(i) & ") = ," & DISCRT(i))
            Next
            PrintLine(fnum, "XBND Bound = ," & UBound(XBND))
            For i = 1 To UBound(XBND)
                PrintLine(fnum, "XBND (" & ToSTR(i) & ") = ," & XBND(i))
            Next
            PrintLine(fnum, "NRXBND = ," & NRXBND)
            PrintLine(fnum, "NCXBND = ," & NCXBND)
            PrintLine(fnum, "BX Bound = ," & UBound(BX))
            For i = 1 To UBound(BX)
                PrintLine(fnum, "BX (" & ToSTR(i) & ") = ," & BX(i))
            Next
            PrintLine(fnum, "IBX Bound = ," & UBound(IBX))
            For i = 1 To UBound(IBX)
                PrintLine(fnum, "IBX (" & ToSTR(i) & ") = ," & IBX(i))
            Next
            PrintLine(fnum, "BXL Bound = ," & UBound(BXL))
            For i = 1 To UBound(BXL)
                PrintLine(fnum, "BXL (" & ToSTR(i) & ") = ," & BXL(i))
            Next
            PrintLine(fnum, "BXU Bound = ," & UBound(BXU))
            For i = 1 To UBound(BXU)
                PrintLine(fnum, "BXU (" & ToSTR(i) & ") = ," & BXU(i))
            Next
            PrintLine(fnum, "XBST Bound = ," & UBound(XBST))
            For i = 1 To UBound(XBST)
                PrintLine(fnum, "XBST (" & ToSTR(i) & ") = ," & XBST(i))
            Next
            PrintLine(fnum, "WK Bound = ," & UBound(WK))
            ' Zero elements are skipped, so gaps in the printed indices stand for zeros. For
            ' example, if WK has UBound 5 and nonzero values only at 2 and 4, the output is the
            ' Bound line plus the rows for 2 and 4.
            For i = 1 To UBound(WK)
                If WK(i) <> 0 Then PrintLine(fnum, "WK (" & ToSTR(i) & ") = ," & WK(i))
            Next
            PrintLine(fnum, "NRWK = ," & NRWK)
            PrintLine(fnum, "IWK Bound = ," & UBound(IWK))
            For i = 1 To UBound(IWK)
                If IWK(i) <> 0 Then PrintLine(fnum, "IWK (" & ToSTR(i) & ") = ," & IWK(i))
            Next
            PrintLine(fnum, "NRIWK = ," & NRIWK)
            PrintLine(fnum, "ConstraintValue Bound = ," & UBound(ConstraintValue))
            For i = 1 To UBound(ConstraintValue)
                If ConstraintValue(i) <> 0 Then PrintLine(fnum, "ConstraintValue (" & ToSTR(i) & ") = ," & ConstraintValue(i))
            Next
            PrintLine(fnum, "RPRM Bound = ," & UBound(RPRM))
            For i = 1 To UBound(RPRM)
                ' RPRM and IPRM are written in full, zeros included, unlike the three filtered
                ' arrays above.
                PrintLine(fnum, "RPRM (" & ToSTR(i) & ") = ," & RPRM(i))
            Next
            PrintLine(fnum, "IPRM Bound = ," & UBound(IPRM))
            For i = 1 To UBound(IPRM)
                PrintLine(fnum, "IPRM (" & ToSTR(i) & ") = ," & IPRM(i))
            Next
            ' From here on only scalars are written, one line each, in this fixed order. A reader
            ' that matches lines by position rather than by label depends on this order.
            PrintLine(fnum, "objective = ," & objective)
            PrintLine(fnum, "NumDesignVariables = ," & NumDesignVariables)
            PrintLine(fnum, "IFIL = ," & IFIL)
            PrintLine(fnum, "IPRDOC = ," & IPRDOC)
            PrintLine(fnum, "II = ," & II)
            PrintLine(fnum, "JJ = ," & JJ)
            PrintLine(fnum, "j1 = ," & j1)
            PrintLine(fnum, "k1 = ," & K1)
            PrintLine(fnum, "FBST = ," & FBST)
            PrintLine(fnum, "CTSAV = ," & CTSAV)
            PrintLine(fnum, "ICYC = ," & ICYC)
            PrintLine(fnum, "NSEP = ," & NSEP)
            PrintLine(fnum, "NOPT = ," & NOPT)
            PrintLine(fnum, "FBST1 = ," & FBST1)
            PrintLine(fnum, "IFATHM = ," & IFATHM)
            PrintLine(fnum, "icount1 = ," & icount1)
            PrintLine(fnum, "NODES1 = ," & NODES1)
            PrintLine(fnum, "NODEST = ," & NODEST)
            PrintLine(fnum, "NODE1 = ," & NODE1)
            PrintLine(fnum, "NODE2 = ," & NODE2)
            PrintLine(fnum, "N1 = ," & N1)
        Else
            For i = 1 To UBound(DesignVariableValue)
            Next
            For i = 1 To UBound(DesignVariableValue)
            Next
            For i = 1 To UBound(DesignVariableLowerBound)
            Next
            For i = 1 To UBound(DesignVariableUpperBound)
            Next
            For i = 1 To UBound(ContinuousConstraintValue)
            Next
            For i = 1 To UBound(IDISCR)
            Next
            For i = 1 To UBound(DISCRT)
            Next
            For i = 1 To UBound(XBND)
            Next
            For i = 1 To UBound(BX)
            Next
            For i = 1 To UBound(IBX)
            Next
            For i = 1 To UBound(BXL)
            Next
            For i = 1 To UBound(BXU)
            Next
            For i = 1 To UBound(XBST)
            Next
            For i = 1 To UBound(WK)
                If WK(i) <> 0 Then
                End If
            Next
            For i = 1 To UBound(IWK)
                If IWK(i) <> 0 Then
                End If
            Next
            For i = 1 To UBound(ConstraintValue)
                If ConstraintValue(i) <> 0 Then
                End If
            Next
            For i = 1 To UBound(RPRM)
            Next
            For i = 1 To UBound(IPRM)
            Next
        End If
        ' The file is closed only when it was opened above. Closing it releases the file number
        ' and flushes the buffered lines to disk.
        If ToFile Then FileClose(fnum)
    End Sub
End Module
