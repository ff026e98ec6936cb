Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>Connected pipe of a pump: PipeIndex(1) is the suction side, PipeIndex(2) the discharge.</summary>
    Private Enum SuctionOrDischarge
        Suction = 1
        Discharge = 2
    End Enum

    ''' <summary>How a pump is specified; EfficCurves is a pump given by its curves.</summary>
    Private Enum PumpSpecEnum
        EfficCurves = PumpTypeEnum.PumpTypeCurve
    End Enum

    ''' <summary>The quantity on the X axis of the pump system curve data.</summary>
    Private Enum UnitsVariable
        FluidFlow = 1
    End Enum

    ''' <summary>SelectSpecialForm.AllowOnlyObjType: 1 junctions only, 2 pipes only.</summary>
    Private Enum AllowOnlyTypeEnum
        AllowOnlyJunctions = 1
        AllowOnlyPipes = 2
    End Enum

    ''' <summary>
    ''' The Tag value of the option button checked in a frame, looking into the panels inside it;
    ''' 0 when none is checked.
    ''' </summary>
    Private Function GetOptionGD(ByVal Container As Control) As Integer
        For Each Ctl As Control In Container.Controls
            Dim Opt As RadioButton = TryCast(Ctl, RadioButton)
            If Opt IsNot Nothing Then
                If Opt.Checked Then Return CInt(Val(CStr(Opt.Tag)))
            ElseIf Ctl.HasChildren Then
                For Each Inner As Control In Ctl.Controls
                    Dim InnerOpt As RadioButton = TryCast(Inner, RadioButton)
                    If InnerOpt IsNot Nothing AndAlso InnerOpt.Checked Then Return CInt(Val(CStr(InnerOpt.Tag)))
                Next
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Number of grid rows (below the header row) whose check box in the column is ticked.
    ''' </summary>
    Private Function NumberOfSelectedItemsInGrid(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Col As Integer) As Integer
        Dim count As Integer = 0
        For i As Integer = 1 To Grid.Rows - 1
            If Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, Col) = C1.Win.C1FlexGrid.CheckEnum.Checked Then count += 1
        Next
        Return count
    End Function

    ''' <summary>
    ''' Removes repeated values from Values(1 To Count), keeping the first of each, and sets Count
    ''' to the number left.
    ''' </summary>
    Private Sub RemDupsInIntArray(ByRef Values() As Integer, ByRef Count As Integer)
        Dim kept As New List(Of Integer)
        For i As Integer = 1 To Count
            If Not kept.Contains(Values(i)) Then kept.Add(Values(i))
        Next
        Count = kept.Count
        ReDim Preserve Values(Count)
        For i As Integer = 1 To Count
            Values(i) = kept(i - 1)
        Next
    End Sub

    ''' <summary>
    ''' True when the junction list holds a junction (listed by junction number) of another type
    ''' than the junction at JctIndex.
    ''' </summary>
    Private Function ListHasDifferentJctType(ByVal lst As AFTListBox, ByVal JctIndex As Integer) As Boolean
        Dim NewType As Integer = GlobalMod.JctObj(JctIndex).JctType
        For Each item As AFTListItem In lst.AFTList
            For j As Integer = 1 To MaxJctIndex
                If GlobalMod.JctObj(j) Is Nothing Then Continue For
                If GlobalMod.JctObj(j).Number = item.Value Then
                    If GlobalMod.JctObj(j).JctType <> NewType Then Return True
                    Exit For
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Lists the system curve junctions (SystemJctData, with their current flows) in the junction
    ''' box of the system curve tab, keeping the junction chosen before.
    ''' </summary>
    Private Sub Load_SystemJctsIntoList()
        Dim OldValue As Integer = -1
        If cmb_SystemJunctions.SelectedIndex >= 0 Then OldValue = cmb_SystemJunctions.AFTListSelectedValue
        cmb_SystemJunctions.BindStart()
        cmb_SystemJunctions.AFTList.Clear()
        For i As Integer = 1 To NumSystemJcts
            cmb_SystemJunctions.AFTListAdd(SystemJctData(i).ListString, CInt(SystemJctData(i).Number))
        Next i
        cmb_SystemJunctions.BindEnd()
        If OldValue <> -1 Then cmb_SystemJunctions.AFTListSetSelectedItem(OldValue, True)
    End Sub

    ''' <summary>
    ''' Fills the lists the graph tabs choose from when the form opens: the pumps carrying flow and
    ''' the control valves (pump versus system tab), and the junctions with their flows (system
    ''' curve tab). The pump versus system tab is shown only when a pump carries flow.
    ''' </summary>
    Private Sub InitializeGraphTypes()
        SetupPumpData()
        UpdatePumpListBox()
        SetupControlValveData()
        UpdateControlValveListBox()
        SetupSystemJctData()
        UpdateSystemJctFlowData()
        Load_SystemJctsIntoList()
        tab_PvS.PageVisible = (NumPumpsWithFlow > 0)
    End Sub

    ''' <summary>
    ''' SystemJctData: every junction not closed, in junction number order, with its number and
    ''' name; UpdateSystemJctFlowData adds the flows.
    ''' </summary>
    Private Sub SetupSystemJctData()
        Dim Tags As New List(Of Integer)
        For j As Integer = 1 To MaxJctIndex
            If GlobalMod.JctObj(j) Is Nothing Then Continue For
            If Len(GlobalMod.JctObj(j).JctClosedBy) <> 0 Then Continue For
            Tags.Add(GlobalMod.JctObj(j).Number)
        Next j
        Tags.Sort()
        NumSystemJcts = Tags.Count
        ReDim SystemJctData(NumSystemJcts)
        For i As Integer = 1 To NumSystemJcts
            SystemJctData(i).Number = ToSTR(Tags(i - 1))
            SystemJctData(i).JctName = GlobalMod.JctObj(JctIndexFromTag(Tags(i - 1))).Name
        Next i
    End Sub

    ''' <summary>
    ''' Keeps the choices made on the form in DataGraphSet, so they are there when the form opens
    ''' again.
    ''' </summary>
    Private Sub TransferGraphData()
        GraphParamsSave()
    End Sub

End Class
