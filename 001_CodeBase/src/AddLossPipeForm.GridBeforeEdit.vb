Option Compare Text

Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

    'Needs to be used in the AddLossPipe, so will retain in this partial file

    'This was created to reduce the code in the AddLossPipeForm
    Private Sub AddLoss_Grids_BeforeEdit(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef LocalLabel_ItemLoss As System.Windows.Forms.Label, ByRef LocalLabel_LossK As System.Windows.Forms.Label, ByRef LocalImage As System.Windows.Forms.PictureBox, ByRef AllowEdit As Boolean)

        Dim TabPageNumber As Integer
        Dim firstChar As String
        Dim NumberText As String
        Dim IDNumber As Integer
        Dim KnownID As Boolean
        Dim KLines As Boolean

        If EXE_Mode Then On Error GoTo ErrHand

        ' The tab's Tag is compared with TAB_Losses.TabPages.IndexOf below, so each page's Tag
        ' must hold its own page index.
        TabPageNumber = CInt(CType(Me.TAB_Losses.SelectedTab, Control).Tag)

        ' Only rows whose RowData starts with "i" are item rows. Any other row cannot be edited
        ' and hides the loss labels and image.
        firstChar = Strings.Left(LocalGrid.RowData(LocalGrid.Row), 1)
        If firstChar <> "i" Then
            AllowEdit = False
            KnownID = False
        Else
            NumberText = RightX(LocalGrid.RowData(LocalGrid.Row), 1)
            KnownID = False
            IDNumber = CInteger(NumberText, KnownID)
            ' An ID of 0 means the text after the prefix gave no usable item, so the row is
            ' handled like a non-item row.
            If IDNumber = 0 Then
                AllowEdit = False
                KnownID = False
            Else    'ItemID > 0
                'Factor or Item rows
                If LocalGrid.Col = 1 Then   'Item
                    AllowEdit = True
                    ' On the Flanges tab the Item column can be edited, but the loss K and image
                    ' are never shown.
                    If TabPageNumber = TAB_Losses.TabPages.IndexOf(TAB_Flanges) Then
                        KnownID = False
                    Else
                        KnownID = True
                    End If
                ElseIf LocalGrid.Col = 3 Then   'Factor

                    ' The Factor column can be edited on every tab, but selecting it always hides
                    ' the loss labels and image.
                    AllowEdit = True
                    KnownID = False
                Else
                    AllowEdit = False
                    If TabPageNumber = TAB_Losses.TabPages.IndexOf(TAB_Flanges) Then
                        KnownID = False
                    Else
                        KnownID = True
                    End If
                End If

            End If
        End If

        ' IDNumber is only nonzero here, because KnownID is only True on item rows.
        If KnownID Then
            Dim K As Single
            'Calc loss K value for this item and display on flowform for user
            With AddLossMgr.AddLossItem(IDNumber)
                Select Case .LossModelType
                    Case lossModelEnum.lossModelKConstant
                        LocalLabel_ItemLoss.Text = "K:"
                        ' The shown K depends on PipeDiameter, so PipeDiameter must be set before
                        ' the grids are edited. The value 0.5 displays as "0.50".
                        LocalLabel_LossK.Text = Format(.CalcLossForItem(-1, PipeDiameter, 0), "###0.00")

                        'not a called set item, therefore values kOV, ReynoldsNumber, DiaA, DiaB not known, set as zero
                        ShowHide3KLossFields((False), TabPageNumber, IDNumber)

                    Case lossModelEnum.lossModelCraneSmthBend, lossModelEnum.lossModelKdivfT
                        LocalLabel_ItemLoss.Text = "K(fT):"
                        LocalLabel_LossK.Text = Format(.CalcLossForItem(-1, PipeDiameter, 0), "###0.00")

                        'not a called set item, therefore values kOV, ReynoldsNumber, DiaA, DiaB not known, set as zero
                        ShowHide3KLossFields((False), TabPageNumber, IDNumber)

                    Case lossModelEnum.lossModelKvsD 'loss value specified at flowform

                        LocalLabel_ItemLoss.Text = "K(D):"
                        LocalLabel_LossK.Text = Format(.CalcLossForItem(-1, PipeDiameter, 0), "###0.00")

                        'not a called set item, therefore values kOV, ReynoldsNumber, DiaA, DiaB not known, set as zero
                        ShowHide3KLossFields((False), TabPageNumber, IDNumber)

                    Case lossModelEnum.lossModelKvsDdivfT 'loss value specified at flowform

                        LocalLabel_ItemLoss.Text = "K(D,fT):"
                        LocalLabel_LossK.Text = Format(.CalcLossForItem(-1, PipeDiameter, 0), "###0.00")

                        'not a called set item, therefore values kOV, ReynoldsNumber, DiaA, DiaB not known, set as zero
                        ShowHide3KLossFields((False), TabPageNumber, IDNumber)

                    ' A Darby 3K loss varies with flow rate, so no single K is shown. Its 3K
                    ' fields are shown instead.
                    Case lossModelEnum.lossModelDarby3K

                        LocalLabel_ItemLoss.Text = "K(flowrate)"
                        LocalLabel_LossK.Text = "Calculated"

                        'called set item, therefore values for calc kOV, ReynoldsNumber, DiaA, DiaB will be set
                        ShowHide3KLossFields((True), TabPageNumber, IDNumber)

                    Case Else

                        LocalLabel_ItemLoss.Text = "K(flowrate)"
                        LocalLabel_LossK.Text = "N/A"

                        'not a called set item, therefore values kOV, ReynoldsNumber, DiaA, DiaB not known, set as zero
                        ShowHide3KLossFields((False), TabPageNumber, IDNumber)

                End Select   'loss model
            End With
            LocalLabel_ItemLoss.Visible = True
            LocalLabel_LossK.Visible = True

            'display image, if any, for this loss type at flowform
            With AddLossMgr.AddLossItem(IDNumber)
                ' Only Crane, Idelchik and Miller items have images. Items from any other source
                ' hide the picture box.
                Select Case .Source
                    Case CAddLoss.addlossSourceEnum.addlossSourceCrane, CAddLoss.addlossSourceEnum.addlossSourceIdelchik, CAddLoss.addlossSourceEnum.addlossSourceMiller
                        ChangeImage(AddLossMgr.AddLossItem(IDNumber).ID, TabPageNumber)

                    Case Else
                        LocalImage.Visible = False

                End Select
            End With

        Else
            LocalLabel_ItemLoss.Visible = False
            LocalLabel_LossK.Visible = False
            LocalImage.Visible = False

        End If


        Exit Sub
ErrHand:
        ' This handler is only active when EXE_Mode is set. Otherwise errors pass to the caller.
        HandleError("AddLoss_Grids_BeforeEdit", "AddLossPipeForm")
        Exit Sub
    End Sub

    Private Function LiteratureText(ByVal SourceType As CAddLoss.addlossSourceEnum, ByVal PageNumber As String) As String
        ' Any source not listed here leaves the result as Nothing.
        Select Case SourceType
            Case CAddLoss.addlossSourceEnum.addlossSourceCrane
                LiteratureText = "Crane Technical Paper No. 410, Page " & Trim(PageNumber) & ", Crane Co., Joliet, IL, USA, 1991"

            Case CAddLoss.addlossSourceEnum.addlossSourceIdelchik
                LiteratureText = "I.E. Idelchik, Handbook of Hydraulic Resistance, 3rd Ed., Page " & Trim(PageNumber) & ", CRC Press, Boca Raton, FL, USA, 1994"

            Case CAddLoss.addlossSourceEnum.addlossSourceMiller
                LiteratureText = "D.S. Miller, Internal Flow Systems, 2nd Ed., Page " & Trim(PageNumber) & ", Gulf Publishing, Houston, TX, USA, 1990"

            Case CAddLoss.addlossSourceEnum.addlossSourceUser
                LiteratureText = "User loss data, Reference " & Trim(PageNumber)
        End Select
    End Function

    Private Sub LoadACAngles()

        Dim i As Integer
        CMB_AreaChangeAngle.BindStart()
        ' This gives 35 angles, 5 to 175 degrees, and the first one (5) is selected.
        For i = 5 To 175 Step 5
            CMB_AreaChangeAngle.AFTListAdd(ToSTR(i), -1)
        Next i
        CMB_AreaChangeAngle.BindEnd()
        CMB_AreaChangeAngle.SelectedIndex = 0

    End Sub

    Private Sub LoadACAreaRatio()
        Dim A2A1 As Single
        Dim DrgNum As Integer

        DrgNum = GetOption(FRA_AreaChangeTypes, -1)

        CMB_AreaChangeAreaRatio.BindStart()
        Select Case DrgNum
            Case 1, 2  ' diverging cases
                ' The end value is 0.01 past the last step, so the Single rounding that builds up
                ' while stepping still includes 0.95. This gives 19 ratios, 0.05 to 0.95, and the
                ' last one is selected.
                For A2A1 = 0.05 To 0.96 Step 0.05
                    CMB_AreaChangeAreaRatio.AFTListAdd(Format(A2A1, "0.00"), -1)
                Next A2A1
                CMB_AreaChangeAreaRatio.BindEnd()
                CMB_AreaChangeAreaRatio.SelectedIndex = CMB_AreaChangeAreaRatio.AFTList.Count - 1
            Case 3, 4  ' converging cases
                ' Converging ratios get finer steps near 1: 1.05 to 2.00 by 0.05 (20 entries),
                ' 2.10 to 4.00 by 0.1 (20 entries), then 4.25 to 10.00 by 0.25 (24 entries). Each
                ' end value is padded past its last step so rounding does not drop it. The first
                ' entry, 1.05, is selected.
                For A2A1 = 1.05 To 2.01 Step 0.05
                    CMB_AreaChangeAreaRatio.AFTListAdd(Format(A2A1, "0.00"), -1)
                Next A2A1
                For A2A1 = 2.1 To 4.01 Step 0.1
                    CMB_AreaChangeAreaRatio.AFTListAdd(Format(A2A1, "0.00"), -1)
                Next A2A1
                For A2A1 = 4.25 To 10.01 Step 0.25
                    CMB_AreaChangeAreaRatio.AFTListAdd(Format(A2A1, "0.00"), -1)
                Next A2A1
                CMB_AreaChangeAreaRatio.BindEnd()
                CMB_AreaChangeAreaRatio.SelectedIndex = 0

        End Select

    End Sub

    Private Sub LoadDataIntoLists()

        If EXE_Mode Then On Error GoTo ErrHand

        'add data to item grids (which also remembers item ID numbers)
        AddLossMgr(1).FillLossGrid(Me.GRD_AddLoss_Bends)
        AddLossMgr(2).FillLossGrid(Me.GRD_AddLoss_Valves)
        AddLossMgr(3).FillLossGrid(Me.GRD_AddLoss_CheckValves)
        AddLossMgr(4).FillLossGrid(Me.GRD_AddLoss_Orifices)
        AddLossMgr(5).FillLossGrid(Me.GRD_AddLoss_EntranceExits)
        AddLossMgr(6).FillLossGrid(Me.GRD_AddLoss_Others)
        AddLossMgr(7).FillLossGrid(Me.GRD_AddLoss_Flanges)

        ' Only the valve and other tabs have a type combo.
        AddLossMgr(2).FillLossTypeCombo(CMB_ValveTypes, True)

        AddLossMgr(6).FillLossTypeCombo(CMB_OtherTypes, True)

        ' The grids are filled before the favourites boxes are checked. These boxes are only ever
        ' set to True here and never cleared.
        If AddLossMgr(1).IsAFavoriteSelected Then CHK_ShowFavorites_Bend.Checked = True
        If AddLossMgr(2).IsAFavoriteSelected Then CHK_ShowFavorites_Valve.Checked = True
        If AddLossMgr(3).IsAFavoriteSelected Then CHK_ShowFavorites_CheckValve.Checked = True
        If AddLossMgr(4).IsAFavoriteSelected Then CHK_ShowFavorites_Orifice.Checked = True
        If AddLossMgr(5).IsAFavoriteSelected Then CHK_ShowFavorites_Entrance.Checked = True
        If AddLossMgr(6).IsAFavoriteSelected Then CHK_ShowFavorites_Other.Checked = True
        If AddLossMgr(7).IsAFavoriteSelected Then CHK_ShowFavorites_Flange.Checked = True

        Exit Sub

ErrHand:
        HandleError("LoadDataIntoLists", "AddLossPipeForm")
        Exit Sub
    End Sub



    ''' <summary>
    ''' Shows (Show) or hides the Darby 3K fields of the tab page TabPageNumber (the bends, valves
    ''' and check valves pages have them): the labels and the K1, Ki and Kd of loss item IDNumber.
    ''' </summary>
    Private Sub ShowHide3KLossFields(ByVal Show As Boolean, ByVal TabPageNumber As Integer, ByVal IDNumber As Integer)
        Dim Fields() As System.Windows.Forms.Label
        Dim Field As System.Windows.Forms.Label

        If EXE_Mode Then On Error Resume Next
        If TabPageNumber < 0 Or TabPageNumber >= TAB_Losses.TabPages.Count Then Exit Sub

        For Each Fields In New System.Windows.Forms.Label()() { _
                New System.Windows.Forms.Label() {LBL_K1_Bends, LBL_Ki_Bends, LBL_Kd_Bends, LBL_LossK1_Bends, LBL_LossKi_Bends, LBL_LossKd_Bends}, _
                New System.Windows.Forms.Label() {LBL_K1_Valves, LBL_Ki_Valves, LBL_Kd_Valves, LBL_LossK1_Valves, LBL_LossKi_Valves, LBL_LossKd_Valves}, _
                New System.Windows.Forms.Label() {LBL_K1_CheckValves, LBL_Ki_CheckValves, LBL_Kd_CheckValves, LBL_LossK1_CheckValves, LBL_LossKi_CheckValves, LBL_LossKd_CheckValves}}
            If TAB_Losses.TabPages(TabPageNumber).Contains(Fields(0)) Then
                For Each Field In Fields
                    Field.Visible = Show
                Next Field
                If Show And IDNumber > 0 Then
                    With AddLossMgr.AddLossItem(IDNumber)
                        Fields(3).Text = ToSTR(.LossValue)
                        Fields(4).Text = ToSTR(.LossValue2)
                        Fields(5).Text = ToSTR(.LossValue3)
                    End With
                End If
            End If
        Next Fields

    End Sub
End Class
