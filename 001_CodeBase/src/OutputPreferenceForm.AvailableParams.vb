' Fills the icon list for the output-category buttons, turns the selected output tab into an
' object type, and offers each output parameter for the parameter list and tree. GetOutputType
' reads the two-digit code that ends the current tab's name. LoadAvailParamsForType takes that
' type and one parameter, keeps it only if it is displayable and grouped, and applies FilterAccept
' only to pipes and junctions.
Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

    Public WithEvents BTN_ClearColors As System.Windows.Forms.Button
    Public WithEvents CHK_IncMomentum As System.Windows.Forms.CheckBox
    Public WithEvents CHK_IncFriction As System.Windows.Forms.CheckBox
    Public WithEvents CHK_ShowResultsDiagram As System.Windows.Forms.CheckBox

#Region " Setup Output Page "
    ''' <summary>
    ''' Images are appended in call order, so each icon's index in OCButtonIcons is fixed by its
    ''' position here; inserting or reordering a line shifts every later index.
    ''' </summary>
    Private Sub SetOutputButtonIconImages()
        OCButtonIcons.Images.Add(My.Resources.ocPipeOutput)
        OCButtonIcons.Images.Add(My.Resources.ocJctOutput)
        OCButtonIcons.Images.Add(My.Resources.ocPumps)
        OCButtonIcons.Images.Add(My.Resources.ocValves)
        OCButtonIcons.Images.Add(My.Resources.ocHEX)
        OCButtonIcons.Images.Add(My.Resources.ocReservoirs)
        OCButtonIcons.Images.Add(My.Resources.ocTankOutput)
        OCButtonIcons.Images.Add(My.Resources.ocCostReport)
        OCButtonIcons.Images.Add(My.Resources.ocPipeHT)
        OCButtonIcons.Images.Add(My.Resources.ocPipeTrans)
        OCButtonIcons.Images.Add(My.Resources.ocJctTrans)
        OCButtonIcons.Images.Add(My.Resources.ocPumpTrans)
        OCButtonIcons.Images.Add(My.Resources.ocValveTrans)
        OCButtonIcons.Images.Add(My.Resources.ocHEXTrans)
        OCButtonIcons.Images.Add(My.Resources.ocReservoirTrans)
        OCButtonIcons.Images.Add(My.Resources.ocTankTrans)
        OCButtonIcons.Images.Add(My.Resources.ocSlurryOutput)
        OCButtonIcons.Images.Add(My.Resources.ocSlurryTrans)
        OCButtonIcons.Images.Add(My.Resources.ocPipeOpt)
        OCButtonIcons.Images.Add(My.Resources.ocForces16)

    End Sub

    Private Function GetOutputType() As COMPDATA.objtypesEnum
        Dim tmp As Integer = 0
        Dim TypeOutType As COMPDATA.objtypesEnum
        TypeOutType = COMPDATA.objtypesEnum.objtypeBoth
        Dim tmpStr As String = TBS_OutputType.SelectedTab.Name

        ' Only the last two characters of the tab name are used, so a name ending in "07" yields
        ' 7, which is then cast to the enum.
        tmpStr = RightX(tmpStr, 2)
        TypeOutType = CType(CInteger(tmpStr, False), COMPDATA.objtypesEnum)

        GetOutputType = TypeOutType
    End Function

    Private Sub LoadAvailParamsForType(ByRef LocalObjType As COMPDATA.objtypesEnum, ByRef LocalOutputObj As COutputParam)
        ' In EXE_Mode any runtime error, such as a missing group node, is skipped and the next
        ' statement runs.
        If EXE_Mode Then On Error Resume Next
        Dim ThisCError As Boolean

        With LocalOutputObj
            ' A negative DisplayStatus or OutputGroup excludes the parameter from both the list
            ' and the tree.
            If .DisplayStatus >= 0 And .OutputGroup >= 0 Then
                ' Types other than pipe and junction skip FilterAccept and are always accepted.
                If LocalObjType = COMPDATA.objtypesEnum.objtypePipe Or LocalObjType = COMPDATA.objtypesEnum.objtypeJct Then
                    If FilterAccept(.OutputCtrlName) Then
                        ThisCError = True
                    Else
                        ThisCError = False
                    End If
                Else
                    ThisCError = True
                End If
                If ThisCError = True Then
                    LST_OutputTypeParameters.AFTListAdd(.OutputCtrlName, .ID)
                    Dim tmpKey As String
                    Dim TVNode, TVNode2 As TreeNode
                    If LocalObjType = COMPDATA.objtypesEnum.objtypePipe Or LocalObjType = COMPDATA.objtypesEnum.objtypeJct Then
                        ' The key is "P" plus the ID, so ID 7 gives "P7"; Tag holds the same key
                        ' for lookup later.
                        tmpKey = "P" & ToSTR(.ID)
                        ' The group node must already exist under the key from GetOutputGroupName.
                        TVNode = TVW_OutputTypeParameters.Nodes(GetOutputGroupName(.OutputGroup))
                        TVNode2 = TVNode.Nodes.Add(tmpKey, .OutputCtrlName)
                        TVNode2.Tag = tmpKey
                    End If
                End If
            End If
        End With

    End Sub

#End Region

End Class
