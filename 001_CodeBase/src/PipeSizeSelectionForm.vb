' Everything keys on MaterialName: MaterialIndex finds it in PipeMaterialList, and both the
' available list and every diameter lookup use that material. Each size is shown as "size, type"
' text, which SplitSizeText parses back into names when a size is added or saved. Load fills the
' available sizes. Picking another material empties the chosen list and refills the available one,
' and Add and Remove edit the chosen list. OK rebuilds PipeMaterialInfo records from the chosen
' texts, not from their stored item values.
Option Strict Off
Option Explicit On

''' <summary>
''' Picks the discrete pipe sizes (size and type of one material) of a candidate set. The caller
''' fills the material list and the sizes already chosen (LST_PipeDataSet, each item's value the
''' inner diameter in feet times 10000); OK stores the material and the chosen sizes in
''' PipeSizeRange(CurrentCandidateSetIndex).
''' </summary>
Friend Class PipeSizeSelectionForm

    ''' <summary>
    ''' OK writes only when this is from 1 to NumberOfProjectPipeSizeRanges; any other value still
    ''' closes the dialog with OK but stores nothing.
    ''' </summary>
    Public CurrentCandidateSetIndex As Integer
    Public MaterialName As String = ""
    ''' <summary>
    ''' The material whose sizes the chosen list holds; a newly picked material that differs from it
    ''' empties that list.
    ''' </summary>
    Public PreviousMaterialName As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' First material with exactly this name, searched from index 1; 0 when none matches, which the
    ''' lookups below treat as having no sizes.
    ''' </summary>
    Private Function MaterialIndex(ByVal Name As String) As Integer
        For MatIndex As Integer = 1 To NumberOfPipeMaterials
            If PipeMaterialList(MatIndex).Name = Name Then Return MatIndex
        Next MatIndex
        Return 0
    End Function

    ''' <summary>
    ''' Lists every size and type of the material shown.
    ''' </summary>
    Private Sub FillAvailableSizes()
        Dim MatIndex As Integer = MaterialIndex(MaterialName)
        LST_Available.Items.Clear()
        If MatIndex = 0 Then Exit Sub
        With PipeMaterialList(MatIndex)
            For SizeIndex As Integer = 1 To .NumSizes
                For TypeIndex As Integer = 1 To .PipeSize(SizeIndex).NumTypes
                    LST_Available.Items.Add(.PipeSize(SizeIndex).Name & ", " & .PipeSize(SizeIndex).PipeType(TypeIndex).Name)
                Next TypeIndex
            Next SizeIndex
        End With
    End Sub

    ''' <summary>
    ''' Inner diameter in feet of a size and type of the material shown; 0 when not found.
    ''' </summary>
    Private Function SizeIDFeet(ByVal SizeName As String, ByVal TypeName As String) As Single
        Dim MatIndex As Integer = MaterialIndex(MaterialName)
        If MatIndex = 0 Then Return 0
        With PipeMaterialList(MatIndex)
            For SizeIndex As Integer = 1 To .NumSizes
                If .PipeSize(SizeIndex).Name = SizeName Then
                    For TypeIndex As Integer = 1 To .PipeSize(SizeIndex).NumTypes
                        With .PipeSize(SizeIndex).PipeType(TypeIndex)
                            ' The first matching size and type wins, and ID is converted from its
                            ' own units to feet.
                            If .Name = TypeName Then Return .ID * UNITS.Convert_To_Feet(.IDUnits)
                        End With
                    Next TypeIndex
                End If
            Next SizeIndex
        End With
        Return 0
    End Function

    Private Sub SplitSizeText(ByVal Text As String, ByRef SizeName As String, ByRef TypeName As String)
        ' Splits at the last ", ": "6 in, Sch 40" gives position 5, so the size is "6 in" and the
        ' type is "Sch 40".
        Dim CommaPos As Integer = InStrRev(Text, ", ")
        If CommaPos = 0 Then
            SizeName = Text : TypeName = ""
        Else
            SizeName = Strings.Left(Text, CommaPos - 1) : TypeName = Mid(Text, CommaPos + 2)
        End If
    End Sub

    Private Sub PipeSizeSelectionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillAvailableSizes()
    End Sub

    ''' <summary>
    ''' Sizes belong to one material, so changing it drops the sizes chosen for the old one.
    ''' </summary>
    Private Sub CMB_PipeMaterials_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_PipeMaterials.SelectedIndexChanged
        ' Setting the combo to the material already shown does nothing, so the chosen list
        ' survives.
        If CMB_PipeMaterials.Text = MaterialName Then Exit Sub
        MaterialName = CMB_PipeMaterials.Text
        If MaterialName <> PreviousMaterialName And LST_PipeDataSet.AFTList IsNot Nothing Then
            ' Rebinding with nothing added between is what empties the chosen list.
            LST_PipeDataSet.BindStart()
            LST_PipeDataSet.BindEnd()
        End If
        PreviousMaterialName = MaterialName
        FillAvailableSizes()
    End Sub

    Private Sub BTN_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Add.Click
        Dim SizeName As String = "", TypeName As String = ""
        ' An unbound list has no AFTList; the same empty bind pair creates one so items can be
        ' added.
        If LST_PipeDataSet.AFTList Is Nothing Then
            LST_PipeDataSet.BindStart()
            LST_PipeDataSet.BindEnd()
        End If
        For Each Item As Object In LST_Available.SelectedItems
            ' A size already chosen is skipped, so each appears only once.
            If LST_PipeDataSet.AFTListcontains(CStr(Item), -1) Then Continue For
            SplitSizeText(CStr(Item), SizeName, TypeName)
            ' The item value is the diameter in feet times 10000, rounded to an integer: 0.5054 ft
            ' gives 5054, and a size that is not found gives 0.
            LST_PipeDataSet.AFTListAdd(CStr(Item), CInt(SizeIDFeet(SizeName, TypeName) * 10000))
        Next
    End Sub

    Private Sub BTN_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Remove.Click
        If LST_PipeDataSet.SelectedIndex < 0 Or LST_PipeDataSet.AFTList Is Nothing Then Exit Sub
        LST_PipeDataSet.AFTList.RemoveAt(LST_PipeDataSet.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Stores the material and the chosen sizes, smallest diameter first.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Dim SizeName As String = "", TypeName As String = ""
        Dim Sizes As New List(Of PipeMaterialInfo)
        Dim SizeInfo As PipeMaterialInfo

        If LST_PipeDataSet.AFTList IsNot Nothing Then
            For Each Item As AFTListItem In LST_PipeDataSet.AFTList
                SplitSizeText(Item.Name, SizeName, TypeName)
                SizeInfo = New PipeMaterialInfo
                SizeInfo.MSize = SizeName
                SizeInfo.MType = TypeName
                SizeInfo.TrueDiameter = SizeIDFeet(SizeName, TypeName)
                Sizes.Add(SizeInfo)
            Next
        End If
        ' Sorted ascending by the diameter looked up now under the current material.
        Sizes.Sort(Function(a, b) a.TrueDiameter.CompareTo(b.TrueDiameter))

        If CurrentCandidateSetIndex > 0 And CurrentCandidateSetIndex <= NumberOfProjectPipeSizeRanges Then
            With PipeSizeRange(CurrentCandidateSetIndex)
                .Material = MaterialName
                .NumDiscreteSizes = Sizes.Count
                ' Slots run from 0 to Count; slot 0 stays empty and the sizes fill 1 to Count, so
                ' with no chosen sizes NumDiscreteSizes is 0.
                ReDim .DiscreteSizeList(Sizes.Count)
                For i As Integer = 1 To Sizes.Count
                    .DiscreteSizeList(i) = Sizes(i - 1)
                Next i
            End With
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
