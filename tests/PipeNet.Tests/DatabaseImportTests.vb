' The Database menu's pipe material window and the EPANET import, each from the main window behind
' the licence check.
Public Class DatabaseImportTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    <Fact>
    Public Sub NewPipeMaterialIsStoredInTheUserDatabase()
        Dialogs.Answer(Of MaterialEditForm)(
            Sub(frm)
                ' New with the tree's root selected makes a material, with its first size and type.
                frm.TVW_Materials.SelectedNode = frm.TVW_Materials.Nodes(0)
                Dialogs.Answer(Of MatNameForm)(
                    Sub(NameFrm)
                        NameFrm.TXT_Material.Text = "Test Steel"
                        NameFrm.TXT_Size.Text = "1 inch"
                        NameFrm.TXT_Type.Text = "STD"
                        NameFrm.TXT_InnerDiameter.Text = "1.049"
                        NameFrm.TXT_Roughness.Text = "0.0018"
                        NameFrm.TXT_FrictionDescription.Text = "Test data"
                        NameFrm.BTN_OK.PerformClick()
                    End Sub)
                frm.BTN_New.PerformClick()
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseMaterial()
        Assert.Empty(Dialogs.Messages)
        Dim Material As CPipeMaterial = PipeMaterialList(GetMatNameIndex("Test Steel"))
        Assert.Equal(1.049!, Material.PipeSize(1).PipeType(1).ID)
        Assert.Contains("Test Steel,1 inch,STD,1.049,inches", IO.File.ReadAllText(UserData_FileName))
    End Sub

    <Fact>
    Public Sub EpanetImportPlacesTheNetwork()
        Dim Inp As String = TempFile("Small.inp")
        IO.File.WriteAllLines(Inp, {
            "[TITLE]", "Reservoir feeding one junction", "",
            "[JUNCTIONS]", ";ID  Elev  Demand  Pattern", " 2  10  5  ;", "",
            "[RESERVOIRS]", ";ID  Head  Pattern", " 1  100  ;", "",
            "[PIPES]", ";ID  Node1  Node2  Length  Diameter  Roughness  MinorLoss  Status",
            " 1  1  2  1000  12  100  0  Open  ;", "",
            "[OPTIONS]", " Units  GPM", " Headloss  H-W", "",
            "[COORDINATES]", ";Node  X  Y", " 1  0  0", " 2  100  0", "",
            "[END]"})
        Dim frm As New TransferEPA_Form
        frm.Initialize("Import")
        frm.Show()
        ' What the browse button leaves once the file dialog is answered.
        frm.TXT_Path.Text = Inp
        frm.Btn_Import.Enabled = True
        frm.Btn_Import.PerformClick()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(2, MaxJctIndex)
        Assert.Equal(1, MaxPipeIndex)
        Assert.Equal(JctIndexFromTag(1), PipeObj(1).UpstreamJctIndex)
        Assert.Equal(JctIndexFromTag(2), PipeObj(1).DownstreamJctIndex)
    End Sub

End Class
