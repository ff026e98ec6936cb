Partial Module CPWCOMP

    ' Sets up the mixture from the viewer's fluid tree (the main window's project fluids); only
    ' the viewer's own window has that tree, so this piece is the viewer's alone.
    Friend Sub AFTInitializeMixture()
        ' The components are the children of the first root node.
        Dim tn As TreeNode = MainForm.TVW_ProjectFluids.Nodes(0)
        Dim ComponentIRs(tn.Nodes.Count) As Integer
        Dim Fractions(tn.Nodes.Count) As Single
        For i As Integer = 1 To tn.Nodes.Count
            'call to get an ir for each fluid
            ComponentIRs(i) = SysPropGetIR(tn.Nodes(i - 1).Name)
            'Wt/mol fraction of fluid components
            Fractions(i) = CSingle(CStr(tn.Nodes(i - 1).Tag), False, False)
        Next i
        AFTInitializeMixture(tn.Nodes.Count, ComponentIRs, Fractions, MixtureBasis)
    End Sub

End Module
