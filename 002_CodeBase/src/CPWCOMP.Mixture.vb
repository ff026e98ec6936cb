Partial Module CPWCOMP

    ' Sets up the mixture from the viewer's fluid tree (the main window's project fluids); only
    ' the viewer's own window has that tree, so this piece is the viewer's alone.
    Friend Sub AFTInitializeMixture()
        'Get Number of components/convert to IMAX
        If ITRAP = 1 Then On Error GoTo ErrorHandler
        Dim i As Integer

        'clear bulk properties
        TMAX = 0
        TMIN = 0
        TC = 0
        PMAX = 0
        PMIN = 0
        PC = 0
        Quality = -1

        'clear all mixture properties
        For i = 1 To 2
            PERTOT(i) = 0
            For j As Integer = 1 To 10
                PER(i, j) = 0
            Next
        Next


        ' The components are the children of the first root node, and their count becomes IMAX
        ' below.
        NumComponentsInMixture = MainForm.TVW_ProjectFluids.Nodes(0).Nodes.Count

        Dim tn As TreeNode = MainForm.TVW_ProjectFluids.Nodes(0)
        For i = 1 To NumComponentsInMixture
            'call to get an ir for each fluid
            IRS(i) = SysPropGetIR(tn.Nodes(i - 1).Name)
            'Wt/mol fraction of fluid components
            PER(1, i) = CSingle(CStr(tn.Nodes(i - 1).Tag), False, False)
            ' Both rows get the same tag value. Which basis that value is on is kept in IWT.
            PER(2, i) = CSingle(CStr(tn.Nodes(i - 1).Tag), False, False)
        Next i
        IMAX = NumComponentsInMixture
        'Save basis of mixture
        IWT = MixtureBasis

        Call MixCalcREAD()
        '************************************************************************************
        Call MixCalcMOLE()
        '************************************************************************************
        Call MixCalcLKCRIT()
        '************************************************************************************
        Call MixCalcLIMITS()
        '************************************************************************************
        Call MixCalcVAPPROPCALC()
        '************************************************************************************
        If IMXLIQ = 1 Then
            Call MixCalcTABSETUP()
            Call MixCalcLIQPROPCALC()
            Call AFTSyncMixtureProperty()
        End If

        ' ZEROPOINT runs last, after every mixture step has set the module fields it reads.
        PROPREAD(True)
        Call ZEROPOINT()
        Exit Sub

ErrorHandler:
        Select Case x

        Case 3
            Exit Sub

        Case 4
            Resume         'Prompt user with dialog box to re-enter data

        Case 5
            Resume Next    'Program does its own error handling and execution can
            'be continued fromthe next statement.

        End Select

    End Sub

End Module
