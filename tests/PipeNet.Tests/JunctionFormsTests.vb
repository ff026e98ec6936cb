' The junction property windows, opened from the workspace the way a double-click opens them.
Public Class JunctionFormsTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    ' Opens the property window of the junction at JctIndex from the workspace.
    Private Shared Sub OpenJunctionWindow(ByVal JctIndex As Integer)
        FORMWorkspace.WorkspaceJctIndex = JctIndex
        OpenSpecWindow()
    End Sub

    ' Junction 3 of type JctType between the two pressure junctions, joined by pipes 2 and 3.
    Friend Shared Function AddJunctionBetween(ByVal JctType As JunctionTypeEnum) As Integer
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JctType, 3, 250, 300))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 1, 3))
        Assert.Equal("", Api.AFTAPIAddPipe(3, 3, 2))
        AutoConnectAll(False)
        Return JctIndexFromTag(3)
    End Function

    <Fact>
    Public Sub PressureJunctionWindowOkStoresThePressure()
        BuildTwoPressureModel()
        Dim J As Integer = JctIndexFromTag(1)
        Dim Loaded As String = Nothing
        Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                               Loaded = f.TXT_Pressure.Text
                                               f.TXT_Pressure.Text = "15.5"
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        OpenJunctionWindow(J)
        Assert.Equal("14.8", Loaded)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(15.5!, JctObj(J).JPresKnown.Pressure)
    End Sub

    ' Junction 1 renumbered 7 in its window: a valve's event at junction 1 goes with it.
    <Fact>
    Public Sub RenumberedJunctionKeepsTheEventsAtIt()
        BuildTwoPressureModel()
        Dim V As Integer = AddJunctionBetween(JunctionTypeEnum.VALVE)
        Dim Valve As CJctValve = JctObj(V).JValve
        Valve.AbsoluteTime = TransientTypeEnum.TransientTypeSingleEvent
        Valve.EventParameter(0) = eventEnum.eventJctDiffPress
        Valve.EventFirstObject(0) = 1
        Dim J As Integer = JctIndexFromTag(1)
        Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                               f.TXT_JctNumber.Text = "7"
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        OpenJunctionWindow(J)
        Assert.Equal(7, JctObj(J).Number)
        Assert.Equal(7, Valve.EventFirstObject(0))
    End Sub

    <Fact>
    Public Sub BranchWindowOkStoresTheElevationAndCancelLeavesIt()
        BuildTwoPressureModel()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.BRANCH, 3, 700, 100))
        Dim J As Integer = JctIndexFromTag(3)
        Dialogs.Answer(Of BranchForm)(Sub(f)
                                          f.TXT_Elevation.Text = "12.5"
                                          f.BTN_OK.PerformClick()
                                      End Sub)
        OpenJunctionWindow(J)
        Assert.Equal(12.5!, JctObj(J).Elevation)
        Dialogs.Answer(Of BranchForm)(Sub(f)
                                          f.TXT_Elevation.Text = "30"
                                          f.BTN_Cancel.PerformClick()
                                      End Sub)
        OpenJunctionWindow(J)
        Assert.Equal(12.5!, JctObj(J).Elevation)
        Assert.Empty(Dialogs.Messages)
    End Sub

    <Fact>
    Public Sub OrificeWindowLossModelSwitchesLayoutAndOkStoresK()
        BuildTwoPressureModel()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.ORIFICE, 3, 700, 100))
        Dim J As Integer = JctIndexFromTag(3)
        Dim CurveShown, CurveHiddenUnderK As Boolean
        Dim KCaption As String = Nothing
        Dialogs.Answer(Of OrificeForm)(Sub(f)
                                           f.OPT_Loss_ResistanceCurve.Checked = True
                                           CurveShown = f.TAB_Curve.Visible
                                           f.OPT_Loss_KConstant.Checked = True
                                           CurveHiddenUnderK = Not f.TAB_Curve.Visible
                                           KCaption = f.LBL_Loss.Text
                                           f.OPT_OrificeType_User.Checked = True
                                           f.TXT_Loss.Text = "2.5"
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        OpenJunctionWindow(J)
        Assert.True(CurveShown)
        Assert.True(CurveHiddenUnderK)
        Assert.Equal("&K:", KCaption)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(1, JctObj(J).JOrifice.LossType)
        Assert.Equal(2.5!, JctObj(J).JOrifice.LossValueUser)
    End Sub

    ' Same As in the pipe window from a pipe that is not first in its list: pipe 1 takes pipe 3's
    ' 275 ft and 0.0625 in through one copy window.
    <Fact>
    Public Sub PipeWindowCopiesDataFromAnotherPipe()
        BuildTwoPressureModel()
        AddJunctionBetween(JunctionTypeEnum.BRANCH)
        With PipeObj(PipeIndexFromTag(3))
            .LengthUnits = "feet"
            .AddLengthSegment(275)
            .IDUnits = "inches"
            .ID = 0.0625
        End With
        Dim Copies As Integer = 0
        Dialogs.Answer(Of PipeForm)(Sub(f)
                                        f.CMB_SameAs.SelectedIndex = SameAsIndex(f.CMB_SameAs, "3")
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        Dialogs.Answer(Of PipeSameAsForm)(Sub(f)
                                              Copies += 1
                                              f.BTN_Select_All.PerformClick()
                                              f.BTN_OK.PerformClick()
                                          End Sub)
        FORMWorkspace.WorkspacePipeIndex = PipeIndexFromTag(1)
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(1, Copies)
        With PipeObj(PipeIndexFromTag(1))
            Assert.Equal(275.0!, .LengthTotal)
            Assert.Equal(0.0625!, .ID)
        End With
    End Sub

    ' Same As in the assigned pressure window from a junction that is not first in its list: J1
    ' takes J3's 31.5 psia through one copy window.
    <Fact>
    Public Sub PressureJunctionWindowCopiesDataFromAJunctionNotFirstListed()
        BuildTwoPressureModel()
        Dim J3 As Integer = AddJunctionBetween(JunctionTypeEnum.PRESSURE_KNOWN)
        With JctObj(J3).JPresKnown
            .Pressure = 31.5!
            .PressureUnits = "psia"
            .Temperature = 68
            .TemperatureUnits = "deg. F"
        End With
        Dim Copies As Integer = 0
        Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                               f.CMB_SameAs.SelectedIndex = SameAsIndex(f.CMB_SameAs, "3")
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        Dialogs.Answer(Of PipeSameAsForm)(Sub(f)
                                              Copies += 1
                                              f.BTN_Select_All.PerformClick()
                                              f.BTN_OK.PerformClick()
                                          End Sub)
        OpenJunctionWindow(JctIndexFromTag(1))
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(1, Copies)
        Assert.Equal(31.5!, JctObj(JctIndexFromTag(1)).JPresKnown.Pressure)
    End Sub

    ' The index of the Same As list's entry for the object numbered Number; not the first entry.
    Private Shared Function SameAsIndex(ByVal List As AFTComboBox, ByVal Number As String) As Integer
        Dim i As Integer = Enumerable.Range(0, List.Items.Count).First(Function(k) List.GetItemText(List.Items(k)).Split(" "c)(0) = Number)
        Assert.True(i > 0)
        Return i
    End Function

    <Fact>
    Public Sub ScreenWindowStoresAUserK()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.SCREEN_LOSS)
        Dialogs.Answer(Of ScreenForm)(Sub(f)
                                          f.OPT_ScreenType_User.Checked = True
                                          f.OPT_Loss_KConstant.Checked = True
                                          f.TXT_Loss.Text = "3.75"
                                          f.BTN_OK.PerformClick()
                                      End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(1, JctObj(J).JScreen.LossType)
        Assert.Equal(3.75!, JctObj(J).JScreen.LossValueUser)
    End Sub

    ' A separator whose cost option is All (flag 3), its window opened and OK'd unchanged: it keeps
    ' All (the window showed Cost Report Only, and OK stored 2).
    <Fact>
    Public Sub SeparatorWindowKeepsTheAllCostOption()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.SEPARATOR_JCT)
        JctObj(J).JSeparator.OptimizeFlag = optlevelEnum.optlevelCostInObjective
        Dim Shown As Boolean
        Dialogs.Answer(Of SeparatorJctForm)(Sub(f)
                                                Shown = f.OPT_IncludeCost_All.Checked
                                                f.BTN_OK.PerformClick()
                                            End Sub)
        OpenJunctionWindow(J)
        Assert.True(Shown)
        Assert.Equal(3, JctObj(J).JSeparator.OptimizeFlag)
    End Sub

    <Fact>
    Public Sub ReliefValveWindowStoresItsClosingTypeAndOpensAgain()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.RELIEF_VALVE)
        Dialogs.Answer(Of ReliefValveForm)(Sub(f)
                                               f.OPT_CloseType_Never.Checked = True
                                               f.TXT_Pressure.Text = "20"
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        OpenJunctionWindow(J)
        Dim NeverShown As Boolean
        Dialogs.Answer(Of ReliefValveForm)(Sub(f)
                                               NeverShown = f.OPT_CloseType_Never.Checked
                                               f.BTN_Cancel.PerformClick()
                                           End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        ' Opening "Instant" (0), closing "Never" (3).
        Assert.Equal(0, JctObj(J).JReliefValve.OpeningType)
        Assert.Equal(3, JctObj(J).JReliefValve.ClosingType)
        Assert.Equal(20.0!, JctObj(J).JReliefValve.CrackPressure)
        Assert.True(NeverShown)
    End Sub

    ' Opening by Time with closing Never: the opening follows its time profile, so the transient
    ' table is open for it (it stayed greyed out, unlike every other timed opening).
    <Fact>
    Public Sub ReliefValveTimedOpeningNeverClosingTakesItsOpeningProfile()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.RELIEF_VALVE)
        Dim TableOpen As Boolean
        Dialogs.Answer(Of ReliefValveForm)(Sub(f)
                                               f.OPT_OpenType_Time.Checked = True
                                               f.OPT_CloseType_Never.Checked = True
                                               TableOpen = f.GRD_TransientData_OpeningTransient.Enabled
                                               f.BTN_Cancel.PerformClick()
                                           End Sub)
        OpenJunctionWindow(J)
        Assert.True(TableOpen)
    End Sub

    <Fact>
    Public Sub CustomJunctionPickedFillsThePressureJunctionWindow()
        BuildTwoPressureModel()
        ' Junction 1 (14.8 psia, 68 deg. F) saved through Database, Add Component.
        SelectObjectGraphics(JctIndexFromTag(1))
        Dialogs.Answer(Of DataAddForm)(Sub(f)
                                           f.TXT_Name.Text = "Supply"
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        FORMMDI.MNU_DatabaseAdd()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 3, 700, 100))
        Dim J As Integer = JctIndexFromTag(3)
        Dim Filled As String = Nothing
        Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                               f.CMB_CustomList.SelectedIndex = f.CMB_CustomList.FindStringExact("Supply")
                                               Filled = f.TXT_Pressure.Text & " " & f.CMB_PressureUnits.Text
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("14.8 psia", Filled)
        Assert.Equal(14.8!, JctObj(J).JPresKnown.Pressure)
        Assert.Equal(68.0!, JctObj(J).JPresKnown.Temperature)
        ' Nothing was changed after the pick, so the junction stays the database's component.
        Assert.Equal("Supply", JctObj(J).CustomName)
    End Sub

    <Fact>
    Public Sub CompressorCurveIsFittedToTypedPoints()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.PUMP)
        Dialogs.Answer(Of PumpForm)(Sub(f)
                                        f.BTN_PumpConfig.PerformClick()
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        ' Three points of dP = 10 - 0.5 Q - 0.1 Q^2 (Q in lbm/sec, dP in psid): Q = 0, 2, 4 give
        ' 10, 10 - 1 - 0.4 = 8.6 and 10 - 2 - 1.6 = 6.4. The order offered first (4) is lowered to
        ' 2 for three points, and the fit gives the quadratic back.
        Dialogs.Answer(Of CurveFitConfigurationForm)(
            Sub(f)
                f.TAB_Data.SelectedTab = f.TAB_PumpData
                Dim Points()() As String = {New String() {"0", "10"}, New String() {"2", "8.6"}, New String() {"4", "6.4"}}
                For i As Integer = 0 To 2
                    For Col As Integer = 1 To 2
                        ' Rows 1 and 2 hold the labels and units.
                        f.GRD_Data.StartEditing(3 + i, Col)
                        f.GRD_Data.EditText = Points(i)(Col - 1)
                        f.GRD_Data.FinishEditing(True)
                    Next
                Next
                f.BTN_PerformCurveFit.PerformClick()
                f.BTN_OK.PerformClick()
            End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(1, JctObj(J).JPump.NumConfigs)
        With JctObj(J).JPump.PumpConfig(1)
            Assert.Equal(3, .NumCurveFitConsts)
            Assert.Equal(10.0, .CurveFitConstant(0), 4)
            Assert.Equal(-0.5, .CurveFitConstant(1), 4)
            Assert.Equal(-0.1, .CurveFitConstant(2), 4)
        End With
    End Sub

    ' The fit keeps the grid's Parameter and Units rows, so OK stores the curve's flow and
    ' pressure units (lbm/sec and psid, the three points as in the test above).
    <Fact>
    Public Sub CompressorCurveFitKeepsItsUnits()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.PUMP)
        Dialogs.Answer(Of PumpForm)(Sub(f)
                                        f.BTN_PumpConfig.PerformClick()
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        Dialogs.Answer(Of CurveFitConfigurationForm)(
            Sub(f)
                f.TAB_Data.SelectedTab = f.TAB_PumpData
                For Each Cell As String() In {New String() {"3", "1", "0"}, New String() {"3", "2", "10"}, New String() {"4", "1", "2"}, New String() {"4", "2", "8.6"}, New String() {"5", "1", "4"}, New String() {"5", "2", "6.4"}}
                    f.GRD_Data.StartEditing(CInt(Cell(0)), CInt(Cell(1)))
                    f.GRD_Data.EditText = Cell(2)
                    f.GRD_Data.FinishEditing(True)
                Next
                f.BTN_PerformCurveFit.PerformClick()
                f.BTN_OK.PerformClick()
            End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("lbm/sec", JctObj(J).JPump.FlowUnits)
        Assert.Equal("psid", JctObj(J).JPump.PressureUnits)
    End Sub

    ' Edit, Global Junction Edit, Valves: the valve window gives the edit junction K 3.75, and only
    ' the constant loss row, applied to both valves (one held K 1.5), sets it in each.
    <Fact>
    Public Sub GlobalJunctionEditSetsTheKOfBothValves()
        BuildTwoPressureModel()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.VALVE, 3, 250, 300))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.VALVE, 4, 550, 300))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 1, 3))
        Assert.Equal("", Api.AFTAPIAddPipe(3, 3, 4))
        Assert.Equal("", Api.AFTAPIAddPipe(4, 4, 2))
        AutoConnectAll(False)
        Dim V1 As Integer = JctIndexFromTag(3)
        Dim V2 As Integer = JctIndexFromTag(4)
        JctObj(V1).JValve.LossType = 1
        JctObj(V1).JValve.LossValueUser = 1.5
        Dialogs.Answer(Of GlobalJctForm)(
            Sub(f)
                f.BTN_OpenSpecWindow.PerformClick()
                With f.GRD_SpecificJctChanges
                    For Row As Integer = 0 To .Rows - 1
                        If .TextMatrix(Row, 3) = "Constant Loss Type" Then .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                    Next
                End With
                f.BTN_Select_All.PerformClick()
                f.BTN_ApplyChanges.PerformClick()
                f.BTN_OK.PerformClick()
            End Sub)
        Dialogs.Answer(Of ValveForm)(
            Sub(f)
                f.OPT_Loss_KConstant.Checked = True
                f.TXT_Loss.Text = "3.75"
                f.BTN_OK.PerformClick()
            End Sub)
        FORMMenus.TB_EDIT_GLOBALJCTVALVE.PerformClick()
        Assert.Equal({"Changes completed."}, Dialogs.Messages)
        For Each V As Integer In {V1, V2}
            Assert.Equal(1, JctObj(V).JValve.LossType)
            Assert.Equal(3.75!, JctObj(V).JValve.LossValueUser)
        Next
    End Sub

    ' Edit, Global Junction Edit, Tanks: the tank window gives the edit junction 20 psia, and the
    ' Pressure row, applied to the tank, sets it there.
    <Fact>
    Public Sub GlobalJunctionEditSetsATanksPressure()
        BuildTwoPressureModel()
        Dim T As Integer = AddJunctionBetween(JunctionTypeEnum.TANK)
        Dialogs.Answer(Of GlobalJctForm)(
            Sub(f)
                f.BTN_OpenSpecWindow.PerformClick()
                With f.GRD_SpecificJctChanges
                    For Row As Integer = 0 To .Rows - 1
                        If .TextMatrix(Row, 3) = "Pressure" Then .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                    Next
                End With
                f.BTN_Select_All.PerformClick()
                f.BTN_ApplyChanges.PerformClick()
                f.BTN_OK.PerformClick()
            End Sub)
        Dialogs.Answer(Of TankForm)(
            Sub(f)
                Change_ComboBox_ListIndex(f.CMB_TankPressureUnits, "psia", False, False, False)
                f.TXT_TankPressure.Text = "20"
                f.BTN_OK.PerformClick()
            End Sub)
        FORMMenus.TB_EDIT_GLOBALJCTRESERVOIR.PerformClick()
        Assert.Equal({"Changes completed."}, Dialogs.Messages)
        Assert.Equal(20.0!, JctObj(T).JTank.SurfacePressure)
        Assert.Equal("psia", JctObj(T).JTank.SurfacePressureUnits)
    End Sub

    ' Edit, Global Junction Edit, Tanks: the tank window's single "All" row gives K in 4 and K out
    ' 2, and the K Factor Data row, applied to a tank of two pipes, sets them for both pipes.
    <Fact>
    Public Sub GlobalJunctionEditSetsATanksKForEveryPipe()
        BuildTwoPressureModel()
        Dim T As Integer = AddJunctionBetween(JunctionTypeEnum.TANK)
        Dialogs.Answer(Of GlobalJctForm)(
            Sub(f)
                f.BTN_OpenSpecWindow.PerformClick()
                With f.GRD_SpecificJctChanges
                    For Row As Integer = 0 To .Rows - 1
                        If .TextMatrix(Row, 3) = "K Factor Data" Then .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                    Next
                End With
                f.BTN_Select_All.PerformClick()
                f.BTN_ApplyChanges.PerformClick()
                f.BTN_OK.PerformClick()
            End Sub)
        Dialogs.Answer(Of TankForm)(
            Sub(f)
                For Each Cell As String() In {New String() {"2", "4"}, New String() {"3", "2"}}
                    f.GRD_PipeData.StartEditing(1, CInt(Cell(0)))
                    f.GRD_PipeData.EditText = Cell(1)
                    f.GRD_PipeData.FinishEditing(True)
                Next
                f.BTN_OK.PerformClick()
            End Sub)
        FORMMenus.TB_EDIT_GLOBALJCTRESERVOIR.PerformClick()
        Assert.Equal({"Changes completed."}, Dialogs.Messages)
        Assert.Equal(2, JctObj(T).NumberOfPipes)
        For Pipe As Integer = 1 To 2
            Assert.Equal(4.0!, JctObj(T).JTank.K_In(Pipe))
            Assert.Equal(2.0!, JctObj(T).JTank.K_Out(Pipe))
        Next
    End Sub

    ' The Periodic Pressure box on the periodic frame's caption locks the frame's entries when
    ' cleared and frees them when checked (it starts checked).
    <Fact>
    Public Sub PeriodicPressureBoxLocksAndFreesThePeriodicEntries()
        BuildTwoPressureModel()
        Dim States As New List(Of Boolean)
        Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                               States.Add(f.FRM_Periodic.Enabled)
                                               f.CHK_Periodic.CheckState = CheckState.Unchecked
                                               States.Add(f.FRM_Periodic.Enabled)
                                               f.CHK_Periodic.CheckState = CheckState.Checked
                                               States.Add(f.FRM_Periodic.Enabled)
                                               f.BTN_Cancel.PerformClick()
                                           End Sub)
        OpenJunctionWindow(JctIndexFromTag(1))
        Assert.Empty(Dialogs.Messages)
        Assert.Equal({True, False, True}, States)
    End Sub

    ' J1 holds a note, icon 2 and size 25 %: the assigned pressure window shows them, and its OK
    ' with nothing changed keeps them.
    <Fact>
    Public Sub PressureJunctionWindowKeepsTheNoteIconAndIconSize()
        BuildTwoPressureModel()
        Dim J As Integer = JctIndexFromTag(1)
        With JctObj(J)
            .Notes = "J1 note kept"
            .IconIndex = 2
            .ImageSize = 25
        End With
        Dim Shown As String = Nothing
        Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                               Shown = f.TXT_Notes.Text & " " & CStr(f.IMG_Icon.Tag) & " " & f.CMB_IconSize.Text
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("J1 note kept 2 25%", Shown)
        Assert.Equal("J1 note kept", JctObj(J).Notes)
        Assert.Equal(2, JctObj(J).IconIndex)
        Assert.Equal(25, JctObj(J).ImageSize)
    End Sub

    ' F5 in the assigned pressure window of J1 moves the window to the next junction, J2.
    <Fact>
    Public Sub F5InThePressureJunctionWindowOpensTheNextJunction()
        BuildTwoPressureModel()
        Dim Shown As String = Nothing
        Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                               GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {New KeyEventArgs(Keys.F5)})
                                               Shown = f.TXT_JctNumber.Text
                                               f.BTN_Cancel.PerformClick()
                                           End Sub)
        OpenJunctionWindow(JctIndexFromTag(1))
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("2", Shown)
    End Sub

    ' A tee with the default icon (at 0 degrees): Sync Arrangement shows the 0 degree arrangement,
    ' and Change Icon turning the icon a quarter shows the 90 degree one.
    <Fact>
    Public Sub TeeSyncArrangementFollowsTheIcon()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.TEE_AND_WYE)
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 4, 250, 500))
        Assert.Equal("", Api.AFTAPIAddPipe(4, 3, 4))
        AutoConnectAll(False)
        Dim Shown As New List(Of Boolean)
        Dialogs.Answer(Of TeeWyeForm)(Sub(f)
                                          f.OPT_Type_Sharp.Checked = True
                                          f.CHK_SyncArrangement.CheckState = CheckState.Checked
                                          Shown.Add(f.IMG_Tee_Sharp_0.Visible)
                                          f.TAB_Specs.SelectedTab = f.TAB_Optional
                                          f.BTN_ChangeIcon.PerformClick()
                                          f.TAB_Specs.SelectedTab = f.TAB_TeeWyeModel
                                          Shown.Add(f.IMG_Tee_Sharp_90.Visible)
                                          f.BTN_Cancel.PerformClick()
                                      End Sub)
        Dialogs.Answer(Of IconForm)(Sub(f)
                                        f.tbRotate.PerformClick()
                                        f.Button1.PerformClick()
                                    End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal({True, True}, Shown)
    End Sub

    ' A sharp orifice of 0.002 ft2 between pipes of 0.1 ft ID: the base area type set to the user
    ' area (taking the orifice's 0.002 ft2) and back to the upstream pipe area shows no message,
    ' and K on the pipe area is again 29.3075 by hand (area ratio 0.254648,
    ' ((1 - 0.254648) + 0.707 (1 - 0.254648)^0.375)^2 / 0.254648^2); the window takes the ratio
    ' it shows to five places, 0.25465, and gives 29.3069.
    <Fact>
    Public Sub OrificeBaseAreaSwitchedToTheUserAreaAndBack()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.ORIFICE)
        For Each Tag As Integer In {2, 3}
            PipeObj(PipeIndexFromTag(Tag)).IDUnits = "feet"
            PipeObj(PipeIndexFromTag(Tag)).ID = 0.1
        Next
        With JctObj(J).JOrifice
            .FlowAreaType = 0
            .FlowArea = 0.002
            .FlowAreaUnits = "feet2"
        End With
        Dim K As String = Nothing
        Dialogs.Answer(Of OrificeForm)(Sub(f)
                                           f.OPT_OrificeType_Sharp.Checked = True
                                           f.OPT_Loss_KConstant.Checked = True
                                           f.CMB_BaseAreaType.SelectedIndex = f.CMB_BaseAreaType.FindStringExact("User Specified Area")
                                           f.CMB_BaseAreaType.SelectedIndex = f.CMB_BaseAreaType.FindStringExact("Upstream Pipe Area")
                                           K = f.TXT_Loss.Text
                                           f.BTN_Cancel.PerformClick()
                                       End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(29.3075, CDbl(K), 2)
    End Sub

    ' A round-edged orifice of r/D 0.1, 0.002 ft2 between pipes of 0.1 ft ID (area ratio 0.254648
    ' up- and downstream): by hand zeta = 0.03 + 0.47 x 10^-0.77 = 0.109817 and
    ' K = ((1 - f) + zeta^0.5 (1 - f)^0.375)^2 / f^2 = 16.7489 (16.7485 on the window's 0.25465).
    <Fact>
    Public Sub RoundEdgedOrificeKFromItsRadiusRatio()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.ORIFICE)
        For Each Tag As Integer In {2, 3}
            PipeObj(PipeIndexFromTag(Tag)).IDUnits = "feet"
            PipeObj(PipeIndexFromTag(Tag)).ID = 0.1
        Next
        With JctObj(J).JOrifice
            .FlowAreaType = 0
            .FlowArea = 0.002
            .FlowAreaUnits = "feet2"
        End With
        Dim K As String = Nothing
        Dialogs.Answer(Of OrificeForm)(Sub(f)
                                           f.OPT_OrificeType_Round.Checked = True
                                           f.OPT_Loss_KConstant.Checked = True
                                           f.TXT_R_D.Text = "0.1"
                                           GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.TXT_R_D, {EventArgs.Empty})
                                           K = f.TXT_Loss.Text
                                           f.BTN_Cancel.PerformClick()
                                       End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(16.7489, CDbl(K), 2)
    End Sub

    ' A sharp orifice of 1 in diameter between pipes of 2 in ID (area ratio 0.25), its flow area
    ' given as a diameter, with the base area type set to the user area: the user area takes the
    ' orifice's area, pi/4 (1/12 ft)^2 = 0.005454154 ft2, and K on it is by hand
    ' ((1 - 0.25) + 0.707 (1 - 0.25)^0.375)^2 / 0.25^2 x 0.25^2 = 1.91739, as for the flow area
    ' given as 0.785398 in2 (the diameter number was copied as 1 ft2: K 64454.9).
    <Fact>
    Public Sub OrificeFlowDiameterCopiedToTheUserAreaAsItsArea()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.ORIFICE)
        For Each Tag As Integer In {2, 3}
            PipeObj(PipeIndexFromTag(Tag)).IDUnits = "inches"
            PipeObj(PipeIndexFromTag(Tag)).ID = 2
        Next
        Dim K As String = Nothing
        Dialogs.Answer(Of OrificeForm)(Sub(f)
                                           f.OPT_OrificeType_Sharp.Checked = True
                                           f.OPT_Loss_KConstant.Checked = True
                                           f.OPT_FlowAreaType_Diameter.Checked = True
                                           Change_ComboBox_ListIndex(f.CMB_FlowAreaUnits, "inches", False, False, False)
                                           f.TXT_FlowArea.Text = "1"
                                           GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.TXT_FlowArea, {EventArgs.Empty})
                                           f.CMB_BaseAreaType.SelectedIndex = f.CMB_BaseAreaType.FindStringExact("User Specified Area")
                                           K = f.TXT_Loss.Text
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(1.91739, CDbl(K), 4)
        Assert.Equal(0.005454154, JctObj(J).JOrifice.BaseAreaValue * Convert_To_Feet_Squared(JctObj(J).JOrifice.BaseAreaUnits), 8)
    End Sub

    ' A sharp-edged perforated plate screen of 0.785398 in2 between pipes of 2 in ID (area ratio
    ' 0.25): the base area type set to the user area keeps that choice, takes the screen's area in
    ' in2 and shows K on it, by hand ((1 - 0.25) + 0.707 (1 - 0.25)^0.375)^2 / 0.25^2 x 0.25^2 =
    ' 1.91739 (the choice jumped to Downstream Pipe Area, the list index of in2, and K stayed
    ' 30.6782 on the pipe area).
    <Fact>
    Public Sub ScreenFlowAreaCopiedToTheUserArea()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.SCREEN_LOSS)
        For Each Tag As Integer In {2, 3}
            PipeObj(PipeIndexFromTag(Tag)).IDUnits = "inches"
            PipeObj(PipeIndexFromTag(Tag)).ID = 2
        Next
        Dim K As String = Nothing
        Dialogs.Answer(Of ScreenForm)(Sub(f)
                                          f.OPT_ScreenType_Standard.Checked = True
                                          f.OPT_Loss_KConstant.Checked = True
                                          Change_ComboBox_ListIndex(f.CMB_FlowAreaUnits, "inches2", False, False, False)
                                          f.TXT_FlowArea.Text = "0.785398"
                                          GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.TXT_FlowArea, {EventArgs.Empty})
                                          f.CMB_BaseAreaType.SelectedIndex = f.CMB_BaseAreaType.FindStringExact("User Specified Area")
                                          K = f.TXT_Loss.Text
                                          f.BTN_OK.PerformClick()
                                      End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(1.91739, CDbl(K), 4)
        With JctObj(J).JScreen
            Assert.Equal(CInt(BaseAreaTypeEnum.baseareaUserArea), .BaseAreaType)
            Assert.Equal("0.785398 inches2", ToSTR(.BaseAreaValue) & " " & .BaseAreaUnits)
        End With
    End Sub

    ' A perforated plate screen between the 50 ft x 0.1 ft pipes of SolverTests' model (pipe area
    ' 1.130973 in2), reopened and OK'd unchanged before each run, keeps its area, base area and K.
    ' Hand K = ((1 - f) + 0.707 (1 - f)^0.375)^2 / f^2 (x (base / pipe area)^2 on a user base area):
    ' 0.6 in2 on the upstream pipe area, f 0.530516, K 3.56680; 0.8 in2 on a user base area of 1 in2,
    ' f 0.707355, K 1.090311 x 0.781800 = 0.852405. Pipes and screen solved together (isothermal):
    ' dP 0.851755 psid at 0.112050 lbm/s, and 0.300293 psid at 0.119431 lbm/s (reopened, the boxes
    ' were empty and OK stored area 0: no loss, 0.12328 lbm/s).
    <Fact>
    Public Sub ScreenWindowReopenedKeepsItsAreaAndK()
        Dim J As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.SCREEN_LOSS, 1)
        Dim Shown As String = Nothing
        For Each Case1 As String() In {New String() {"0.6", "", "3.5668", "0.851755", "0.112050"}, New String() {"0.8", "1", "0.852405", "0.300293", "0.119431"}}
            SolverTests.SetInWindow(Of ScreenForm)(J, Sub(f)
                                                          Change_ComboBox_ListIndex(f.CMB_FlowAreaUnits, "inches2", False, False, False)
                                                          f.TXT_FlowArea.Text = Case1(0)
                                                          GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.TXT_FlowArea, {EventArgs.Empty})
                                                          If Case1(1) <> "" Then
                                                              f.CMB_BaseAreaType.SelectedIndex = f.CMB_BaseAreaType.FindStringExact("User Specified Area")
                                                              f.TXT_UserBaseArea.Text = Case1(1)
                                                              GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.TXT_UserBaseArea, {EventArgs.Empty})
                                                              ' OK asks to clear the first run's results.
                                                              Dialogs.Answer(Of GeneralOptionsForm)(Sub(g) g.BTN_OK.PerformClick())
                                                          End If
                                                          f.BTN_OK.PerformClick()
                                                      End Sub)
            SolverTests.SetInWindow(Of ScreenForm)(J, Sub(f)
                                                          Shown = String.Join(" ", f.TXT_FlowArea.Text, f.CMB_FlowAreaUnits.Text, f.TXT_UserBaseArea.Text, f.TXT_Loss.Text)
                                                          f.BTN_OK.PerformClick()
                                                      End Sub)
            Assert.Equal(String.Join(" ", Case1(0), "inches2", Case1(1), Case1(2)), Shown)
            FORMMDI.MNU_AnalysisRun()
            Assert.True(SolverConverged, SolverMessage)
            Assert.Equal(CDbl(Case1(3)), JctResults(J).PStagIn - JctResults(J).PStagOut, 4)
            Assert.Equal(CDbl(Case1(4)), PipeResults(1).Mdot, 5)
        Next
    End Sub

    ' A sharp-edged perforated plate takes no r/D: the screen window (0.432 in2 between SolverTests'
    ' 50 ft x 0.1 ft pipes, f 0.381972) opens with its r/D box and label greyed (offered, r/D 0.8
    ' typed there made OK refuse the plate), offers them for the round-edged plate and greys them
    ' again back on the sharp-edged one, whose OK is taken after r/D 0.8 was typed. Hand K =
    ' ((1 - f) + 0.707 (1 - f)^0.375)^2 / f^2 = 10.00650; pipes and screen solved together
    ' (isothermal): 0.0983036 lbm/s.
    <Fact>
    Public Sub SharpEdgedScreenTakesNoRDAndRunsWithItsK()
        Dim J As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.SCREEN_LOSS, 1)
        Dim Offered As New List(Of Boolean)
        Dim K As String = Nothing
        Dialogs.Answer(Of ScreenForm)(Sub(f)
                                          Offered.AddRange({f.TXT_R_D.Enabled, f.LBL_R_D.Enabled})
                                          f.CMB_StandardTypeScreens.SelectedIndex = 1
                                          Offered.AddRange({f.TXT_R_D.Enabled, f.LBL_R_D.Enabled})
                                          f.TXT_R_D.Text = "0.8"
                                          f.CMB_StandardTypeScreens.SelectedIndex = 0
                                          Offered.AddRange({f.TXT_R_D.Enabled, f.LBL_R_D.Enabled})
                                          Change_ComboBox_ListIndex(f.CMB_FlowAreaUnits, "inches2", False, False, False)
                                          f.TXT_FlowArea.Text = "0.432"
                                          GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.TXT_FlowArea, {EventArgs.Empty})
                                          K = f.TXT_Loss.Text
                                          f.BTN_OK.PerformClick()
                                          If f.Visible Then f.BTN_Cancel.PerformClick()
                                      End Sub)
        OpenJunctionWindow(J)
        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Assert.Equal({False, False, True, True, False, False}, Offered)
        Assert.Equal(10.0065, CDbl(K), 3)
        Assert.True(SolverConverged, SolverMessage)
        Assert.Equal(0.0983036, PipeResults(1).Mdot, 6)
    End Sub

    ' In a Constraints window's grid: scrolls to the row Name and ticks its Apply box, then types
    ' "abc" into its Value cell and Enter (refused with the window's message), then Value and Enter,
    ' as the mouse and keys reach the grid.
    Private Shared Sub ApplyConstraint(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Name As String, ByVal Value As String)
        Dim Row As Integer = Enumerable.Range(1, Grid.Rows - 1).First(Function(r) Grid.TextMatrix(r, 1) = Name)
        Dim Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Grid.TopRow = Row
        GraphOutputTests.ClickCell(Grid, Row, 0)
        GraphOutputTests.ClickCell(Grid, Row, 2)
        GetType(Control).GetMethod("OnKeyPress", Hidden).Invoke(Grid, {New KeyPressEventArgs("a"c)})
        For Each Typed As String In {"abc", Value}
            Grid.Editor.Text = Typed
            GetType(Control).GetMethod("OnKeyDown", Hidden).Invoke(Grid.Editor, {New KeyEventArgs(Keys.Enter)})
        Next
    End Sub

    ' A pipe's Constraints window: a set "Speed" of a minimum velocity of 2.5 ft/s, given to pipe 1
    ' (air from 14.8 to 14.7 psia at 68 deg. F, 1000 ft), which is sized for the least flow volume
    ' among 0.03, 0.04, 0.05 and 0.06 ft. Hand, laminar isothermal flow, mdot = pi D^4 (P1^2 -
    ' P2^2) / (256 mu R T L) (mu = 1.8169E-5 Pa-s, R = 287.05 J/kg-K, T = 293.15 K) and V = mdot
    ' R T / (P A): 0.04 ft carries 1.80E-4 lbm/s at 1.891 ft/s (inlet) to 1.904 (outlet), 0.05 ft
    ' 4.39E-4 lbm/s at 2.955 to 2.975 ft/s, the smallest size at 2.5 ft/s or more.
    <Fact>
    Public Sub PipeConstraintSetTakesItsVelocityAndSizesThePipe()
        BuildTwoPressureModel()
        ' Automatic sizing is a licensed module: the test starts behind its check.
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        JobTests.SetDiscreteRange(0.03, 0.04, 0.05, 0.06)
        Dialogs.Answer(Of PipeForm)(Sub(f)
                                        f.TAB_Specs.SelectedTab = f.TAB_Sizing
                                        f.BTN_Constraints.PerformClick()
                                        f.OPT_Optimize_Optimize.Checked = True
                                        f.OPT_IncludeCost_All.Checked = True
                                        f.LST_SizeRanges.SelectedIndex = 0
                                        f.TXT_InnerDiameter.Text = "0.1"
                                        Change_ComboBox_ListIndex(f.CMB_InnerDiameterUnits, "feet", False, False, False)
                                        f.BTN_SelectConstraint_All.PerformClick()
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        Dialogs.Answer(Of PipeOptimizationForm)(Sub(f)
                                                    Try
                                                        f.BTN_CreateConstraintSet.PerformClick()
                                                        ApplyConstraint(f.GRD_ConstraintParams, "Velocity Minimum", "2.5")
                                                    Finally
                                                        f.BTN_OK.PerformClick()
                                                    End Try
                                                End Sub)
        Dialogs.Answer(Of NameForm)(Sub(f)
                                        f.TXT_Name.Text = "Speed"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.Equal({"Only real numbers allowed in this field."}, Dialogs.Messages)
        With PipeConstraints.ConstraintSet(1)
            Assert.Equal("Speed", .SetName)
            Assert.Equal(1, .NumConstraintParams)
            Assert.Equal(CInt(CConstraintManager.pipeconstEnums.CNPIPE_MIN_VEL), CInt(.ConstraintType(1)))
            Assert.Equal(2.5!, .ConstraintValue(1))
            Assert.Equal("feet/sec", .ConstraintUnits(1))
        End With
        ' The sizing panel: least flow volume, the set offered with its velocity, discrete sizing.
        Dim PageShown = Function() FORMSizingPanel.SplitContainerControl1.Panel1.Controls(0)
        FORMMDI.SetActiveForm(FORMSizingPanel)
        CType(PageShown(), SizingObjectiveUC).OPT_Obj_FlowVolume.Checked = True
        For Page As Integer = 1 To 3
            FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        Next
        Dim Req As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = CType(PageShown(), SizingDesignRequirementsUC).GRD_DesignRequirements
        Assert.Equal({"Speed", "Velocity", "Minimum", "2.5", "feet/sec"}, {Req.TextMatrix(1, 1), Req.TextMatrix(1, 2), Req.TextMatrix(1, 4), Req.TextMatrix(1, 5), Req.TextMatrix(1, 6)})
        FORMSizingPanel.BTN_ButtonPanelRight.PerformClick()
        CType(PageShown(), SizingMethodUC).OPT_Optimize_Discrete.Checked = True
        FORMMDI.MNU_AnalysisRun()
        Assert.True(SolverConverged, SolverMessage)
        Assert.Equal(0.05, PipeObj(1).IDFeet(diaChangeEnum.diaSolver), 4)
        Assert.InRange(PipeResults(1).Vel1, 2.93, 2.99)
    End Sub

    ' The pipe constraint types for a minimum pressure drop, stagnation and static, are minimum
    ' limits, as the sizing's design requirements show them.
    <Fact>
    Public Sub PipePressureDropMinimumsAreMinimumLimits()
        For Each TypeID As Integer In {CConstraintManager.pipeconstEnums.CNPIPE_MIN_DPO, CConstraintManager.pipeconstEnums.CNPIPE_MIN_DP}
            Dim TypeIndex As Integer = PipeConstraints.GetConstrintIndexFromID(TypeID)
            Assert.InRange(TypeIndex, 1, PipeConstraints.NumConstraintTypes)
            Assert.Equal("Minimum", GetConstraintMaxMinText(PipeConstraints.ConstraintMinMax(TypeIndex)))
        Next
    End Sub

    ' A compressor's Constraints window opens on its Constraint Sets page; a set "Rise" of a
    ' maximum stagnation pressure rise of 33.3 psid made there is stored and offered in the
    ' compressor's window, which takes it.
    <Fact>
    Public Sub CompressorConstraintSetIsMadeOnItsShownPage()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.PUMP)
        ' Automatic sizing is a licensed module: the test starts behind its check.
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        Dim PageShown, GridShown As Boolean
        Dim Offered As String = Nothing
        Dialogs.Answer(Of PumpForm)(Sub(f)
                                        f.TAB_Specs.SelectedTab = f.TAB_Sizing
                                        f.BTN_Constraints.PerformClick()
                                        f.BTN_SelectConstraint_All.PerformClick()
                                        Offered = String.Join(", ", f.LST_Constraints.CheckedItems.Cast(Of AFTListItem).Select(Function(i) i.Name))
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        Dialogs.Answer(Of PumpOptimizationForm)(Sub(f)
                                                    PageShown = f.TAB_ConstraintSets.Visible
                                                    GridShown = f.GRD_ConstraintParams.Visible
                                                    Try
                                                        f.BTN_CreateConstraintSet.PerformClick()
                                                        ApplyConstraint(f.GRD_ConstraintParams, "Pressure Rise Stagnation Maximum", "33.3")
                                                    Finally
                                                        f.BTN_OK.PerformClick()
                                                    End Try
                                                End Sub)
        Dialogs.Answer(Of NameForm)(Sub(f)
                                        f.TXT_Name.Text = "Rise"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        OpenJunctionWindow(J)
        Assert.True(PageShown)
        Assert.True(GridShown)
        Assert.Equal({"Only real numbers allowed in this field."}, Dialogs.Messages)
        With PumpConstraints.ConstraintSet(1)
            Assert.Equal("Rise", .SetName)
            Assert.Equal(1, .NumConstraintParams)
            Assert.Equal(33.3!, .ConstraintValue(1))
            Assert.Equal("psid", .ConstraintUnits(1))
        End With
        Assert.Equal("Rise", Offered)
        Assert.Equal(1, JctObj(J).JPump.NumConstraints)
        Assert.Equal("Rise", JctObj(J).JPump.ConstraintName(1))
    End Sub

    ' A compressor at 12.5 ft that keeps the name of a constraint set the model no longer has opens
    ' with its whole data: its elevation shows, and OK keeps it.
    <Fact>
    Public Sub CompressorWithAGoneConstraintSetOpensWithItsData()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.PUMP)
        ' Automatic sizing is a licensed module: the test starts behind its check.
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        JctObj(J).Elevation = 12.5
        JctObj(J).ElevationUnits = "feet"
        JctObj(J).JPump.AddConstraint("Gone")
        Dim Shown As String = Nothing
        Dialogs.Answer(Of PumpForm)(Sub(f)
                                        Shown = f.TXT_Elevation.Text
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("12.5", Shown)
        Assert.Equal(12.5!, JctObj(J).Elevation)
    End Sub

    ' A compressor at 12.5 ft with 60 motor efficiency points (an imported table grows the grid
    ' to that; a new window's grid has 50 rows) opens with its whole data: OK keeps its elevation
    ' and all 60 points.
    <Fact>
    Public Sub CompressorWithALongEfficiencyTableOpensWithItsData()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.PUMP)
        JctObj(J).Elevation = 12.5
        JctObj(J).ElevationUnits = "feet"
        For N As Integer = 1 To 60
            JctObj(J).JPump.AddMotorEff(5 * N, 90)
        Next
        Dialogs.Answer(Of PumpForm)(Sub(f) f.BTN_OK.PerformClick())
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(12.5!, JctObj(J).Elevation)
        Assert.Equal(60, JctObj(J).JPump.MotorEfficiency.NumDataPoints)
    End Sub

    ' Compressor J2 (SolverTests.BuildJunctionModel: 20 psia, 50 ft x 0.1 ft, J2, 50 ft x 0.1 ft,
    ' 14.7 psia) set in its window to a fixed flow with the flow box left empty is undefined:
    ' Analysis > Run shows the checklist and runs nothing. With 0.15 lbm/sec typed it runs. Hand
    ' (the isothermal law of SolverTests, Colebrook smooth): pipe 1 drops 20 to 16.3558 psia at the
    ' inlet (Re 156740, f 0.01641); pipe 2 carries the gas from the outlet at T1 r^(0.4/1.4) =
    ' 549.78 R (mu by Sutherland 1.2576E-5, Re 151870, f 0.01652) from 18.8824 psia.
    <Fact>
    Public Sub CompressorFixedFlowLeftEmptyIsUndefined()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
        SolverTests.SetInWindow(Of PumpForm)(j, Sub(f)
                                                    f.OPT_Type_MassFlowFixed.Checked = True
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        Dim Shown As Boolean
        Dialogs.Answer(Of CheckListForm)(Sub(f)
                                             Shown = True
                                             f.BTN_Close.PerformClick()
                                         End Sub)
        FORMMDI.MNU_AnalysisRun()
        Assert.True(Shown)
        Assert.False(FORMMDI(ChecklistEnum.checkListDefinePipesJcts))
        Assert.False(SolverConverged)
        SolverTests.SetInWindow(Of PumpForm)(j, Sub(f)
                                                    f.TXT_AssignedFlowPressure.Text = "0.15"
                                                    Change_ComboBox_ListIndex(f.CMB_FlowPressureUnits, "lbm/sec", False, False, False)
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(2).Mdot, 0.15 * 0.999, 0.15 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 16.3558 - 0.002, 16.3558 + 0.002)
        Assert.InRange(JctResults(j).PStagOut, 18.8824 - 0.002, 18.8824 + 0.002)
    End Sub

    ' The compressor window hides its Thermal, De-Rating, Transient and Sizing tabs as it loads, with
    ' the designer's selection on the fourth page; clicking its Status tab shows the Status page alone.
    <Fact>
    Public Sub CompressorStatusTabShowsOnlyItsPage()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
        Dim StatusShown, OptionalShown As Boolean
        SolverTests.SetInWindow(Of PumpForm)(j, Sub(f)
                                                    f.TAB_Specs.SelectedTab = f.TAB_Status
                                                    StatusShown = f.TAB_Status.Visible
                                                    OptionalShown = f.TAB_Optional.Visible
                                                    f.BTN_OK.PerformClick()
                                                End Sub)

        Assert.True(StatusShown)
        Assert.False(OptionalShown)
    End Sub

    ' Spray J2 (SolverTests.SprayDischargesToItsExitPressure: Cd 0.6 of 0.00392699 ft2 at the end of
    ' 50 ft x 0.1 ft from 20 psia), exit temperature 68 deg. F, its exit pressure box left empty, is
    ' undefined: Analysis > Run shows the checklist and runs nothing. With 14.7 psia typed it runs.
    ' Hand (isothermal pipe, Colebrook smooth, Re 116920, f 0.01742; nozzle law to 14.7 psia):
    ' 0.111891 lbm/s, spray inlet 17.9889 psia.
    <Fact>
    Public Sub SprayExitPressureLeftEmptyIsUndefined()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.SPRAY, 0)
        SolverTests.SetInWindow(Of SprayForm)(j, Sub(f)
                                                     f.OPT_Geometry_SprayNozzle.Checked = True
                                                     f.OPT_Loss_CdSpray.Checked = True
                                                     f.TXT_Loss.Text = "0.6"
                                                     f.TXT_FlowArea.Text = "0.00392699"
                                                     f.CMB_FlowAreaUnits.Text = "feet2"
                                                     f.TXT_BackTemperature.Text = "68"
                                                     f.CMB_BackTemperatureUnits.Text = "deg. F"
                                                     f.BTN_OK.PerformClick()
                                                 End Sub)
        Dim Shown As Boolean
        Dialogs.Answer(Of CheckListForm)(Sub(f)
                                             Shown = True
                                             f.BTN_Close.PerformClick()
                                         End Sub)
        FORMMDI.MNU_AnalysisRun()
        Assert.True(Shown)
        Assert.False(FORMMDI(ChecklistEnum.checkListDefinePipesJcts))
        Assert.False(SolverConverged)
        SolverTests.SetInWindow(Of SprayForm)(j, Sub(f)
                                                     f.TXT_BackPressure.Text = "14.7"
                                                     f.CMB_BackPressureUnits.Text = "psia"
                                                     f.BTN_OK.PerformClick()
                                                 End Sub)
        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.111891 * 0.999, 0.111891 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 17.9889 - 0.002, 17.9889 + 0.002)
    End Sub

    ' Tank J2 at the end of pipe 1 (SolverTests.BuildJunctionModel: 20 psia, 68 deg. F, 50 ft x 0.1
    ' ft), left as its window opens (pressure and temperature empty), is undefined: its Status tab
    ' lists both, Analysis > Run shows the checklist and runs nothing. With 14.7 psia and 68 deg. F
    ' typed it runs. Hand (the isothermal law of SolverTests, Colebrook smooth): 0.177292 lbm/s (Re
    ' 185260, f 0.015874).
    <Fact>
    Public Sub TankLeftEmptyIsUndefined()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.TANK, 0)
        Dim Listed As String() = Nothing
        SolverTests.SetInWindow(Of TankForm)(j, Sub(f)
                                                    f.TAB_Specs.SelectedTab = f.TAB_Status
                                                    Listed = f.LST_Undefined.Items.Cast(Of Object).Select(Function(i) Trim(f.LST_Undefined.GetItemText(i))).ToArray()
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        Dim Shown As Boolean
        Dialogs.Answer(Of CheckListForm)(Sub(f)
                                             Shown = True
                                             f.BTN_Close.PerformClick()
                                         End Sub)
        FORMMDI.MNU_AnalysisRun()
        Assert.Equal({"1)   Pressure", "2)   Temperature"}, Listed)
        Assert.True(Shown)
        Assert.False(FORMMDI(ChecklistEnum.checkListDefinePipesJcts))
        Assert.False(SolverConverged)
        SolverTests.SetInWindow(Of TankForm)(j, Sub(f)
                                                    f.TXT_TankPressure.Text = "14.7"
                                                    Change_ComboBox_ListIndex(f.CMB_TankPressureUnits, "psia", False, False, False)
                                                    f.TXT_TankTemperature.Text = "68"
                                                    Change_ComboBox_ListIndex(f.CMB_TankTemperatureUnits, "deg. F", False, False, False)
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.177292 * 0.999, 0.177292 * 1.001)
    End Sub

    ' The valve window (SolverTests.BuildJunctionModel's J2) set to Handbook Data and back to User
    ' Specified offers Cv, Kv and the resistance curve again (only K could be picked), and its start
    ' transient options again after the curve was picked; Kv 16 picked runs. Hand (SolverTests'
    ' isothermal law, K at the inlet density): Cv = 16 x 4.40287 / 14.5038^0.5 = 18.4976,
    ' K = 891 x 1.2^4 / Cv^2 = 5.39974, 0.107491 lbm/s.
    <Fact>
    Public Sub ValveGivenKvAfterHandbookDataRunsWithItsK()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.VALVE, 1)
        Dim Offered As Boolean() = Nothing
        SolverTests.SetInWindow(Of ValveForm)(j, Sub(f)
                                                     f.OPT_ValveSource_Handbook.PerformClick()
                                                     f.OPT_ValveSource_User.PerformClick()
                                                     Offered = {f.OPT_Loss_CvConstant.Enabled, f.OPT_Loss_KvConstant.Enabled, f.OPT_Loss_ResistanceCurve.Enabled, False}
                                                     f.OPT_Loss_ResistanceCurve.PerformClick()
                                                     f.OPT_Loss_KvConstant.PerformClick()
                                                     Offered(3) = f.OPT_StartTransient_Single.Enabled
                                                     f.TXT_Loss.Text = "16"
                                                     f.BTN_OK.PerformClick()
                                                 End Sub)
        FORMMDI.MNU_AnalysisRun()

        Assert.Equal({True, True, True, True}, Offered)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.107491 * 0.999, 0.107491 * 1.001)
    End Sub

    ' Tools, User Options, Workspace Grid: with Use Grid and Show Grid ticked the grid line style
    ' can be picked (it stayed greyed); Dot, OK, is the workspace's grid line style (2).
    <Fact>
    Public Sub GridLineStyleIsPickedOnceShowGridIsTicked()
        Dim Offered As Boolean
        Dialogs.Answer(Of UserOptionsForm)(Sub(f)
                                                f.TVW_Options.SelectedNode = f.TVW_Options.Nodes.Find("WorkspaceGridKey", True)(0)
                                                With f.PNL_UserOptionControlFrame.Controls.OfType(Of OptionsWkspGrid)().First()
                                                    .CHK_UseGrid.Checked = True
                                                    .CHK_ShowGrid.Checked = True
                                                    Offered = .CMB_GridStyle.Enabled
                                                    .CMB_GridStyle.SelectedIndex = .CMB_GridStyle.AFTListGetIndex(2)
                                                End With
                                                f.BTN_OK.PerformClick()
                                            End Sub)
        WorkspaceScenarioTests.ClickCommand(FORMMenus.tb_Tools_Options)

        Assert.True(Offered)
        Assert.Equal(2, WorkspacePref.GridLineStyle)
    End Sub

    ' Automated sizing in use, an orifice's loss multipliers: diameter 2 with a CdA multiplier of
    ' 1.2 and no loss multiplier, OK'd, reopened and OK'd again, keeps the 1.2 (it was shown blank
    ' and saved as blank).
    <Fact>
    Public Sub OrificeWindowKeepsACdAMultiplierWithoutALossMultiplier()
        BuildTwoPressureModel()
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.ORIFICE, 3, 700, 100))
        Dim J As Integer = JctIndexFromTag(3)
        Dim Shown As String = Nothing
        Dialogs.Answer(Of OrificeForm)(Sub(f)
                                           f.OPT_OrificeType_User.Checked = True
                                           f.OPT_Loss_KConstant.Checked = True
                                           f.TXT_Loss.Text = "2.5"
                                           f.GRD_LossMultiplier.TextMatrix(1, 1) = "2"
                                           f.GRD_LossMultiplier.TextMatrix(1, 4) = "1.2"
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        OpenJunctionWindow(J)
        Dialogs.Answer(Of OrificeForm)(Sub(f)
                                           Shown = f.GRD_LossMultiplier.TextMatrix(1, 4)
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("1.2", Shown)
        Assert.Equal(1.2!, JctObj(J).JOrifice.LossMultipliers.YValue(1, 3))
    End Sub

    ' Groups A, B and C, with C a sub-group of A: the group name list filled for A leaves C, the
    ' group connected to it, selected.
    <Fact>
    Public Sub GroupNameComboShowsTheSubGroupOfTheWorkingGroup()
        BuildTwoPressureModel()
        For Each Name As String In {"A", "B", "C"}
            WkspGroups.AddGroup(Name)
        Next Name
        Dim A As Integer = WkspGroups.GetGroupNameIndex("A", CGroup.grouptypeEnum.grouptypeGeneral)
        WkspGroups(A).AddSubGroup("C")
        Dim Combo As New AFTComboBox
        Using Owner As New Form
            Owner.Controls.Add(Combo)
            WkspGroups.FillGroupNameCombo(Combo, A)
            Assert.Equal("C", Combo.Text)
        End Using
    End Sub

    ' Same As in a heat exchanger window, from the only other heat exchanger, shows that one's
    ' data: its variable loss corrected to water at standard conditions gives one Reference
    ' Density row, Water @STP.
    <Fact>
    Public Sub HeatExchangerCopyWindowShowsAWaterReferenceDensity()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.HEAT_EXCH)
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.HEAT_EXCH, 4, 700, 300))
        With JctObj(JctIndexFromTag(4)).JHeatExch
            .LossType = 2
            .RefDensityType = refdensityEnum.WaterAtSTP
        End With
        Dim Shown As New List(Of String)
        Dialogs.Answer(Of HexForm)(Sub(f)
                                       f.CMB_SameAs.SelectedIndex = 0
                                       f.BTN_Cancel.PerformClick()
                                   End Sub)
        Dialogs.Answer(Of PipeSameAsForm)(Sub(f)
                                              With f.GRD_SpecificPipeChanges
                                                  For Row As Integer = 0 To .Rows - 1
                                                      If .TextMatrix(Row, 3) = "Reference Density" Then Shown.Add(.TextMatrix(Row, 4))
                                                  Next
                                              End With
                                              f.BTN_Cancel.PerformClick()
                                          End Sub)
        OpenJunctionWindow(J)
        Assert.Equal({"Water @STP"}, Shown)
    End Sub

    ' A valve's base area given as a user diameter: the window offers diameter units for it, and
    ' OK stores 2 inches with type 3 (the box and its units were greyed and empty, as for a pipe
    ' area, and OK stored no units).
    <Fact>
    Public Sub ValveUserBaseDiameterTakesDiameterUnits()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.VALVE)
        Dim Offered As Boolean
        Dialogs.Answer(Of ValveForm)(Sub(f)
                                         f.CMB_BaseAreaType.SelectedIndex = f.CMB_BaseAreaType.FindStringExact("User Specified Diameter")
                                         Offered = f.TXT_UserBaseArea.Enabled And Change_ComboBox_ListIndex(f.CMB_UserBaseAreaUnits, "inches", False, False, False)
                                         f.TXT_UserBaseArea.Text = "2"
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.True(Offered)
        With JctObj(J).JValve
            Assert.Equal("3 2 inches", String.Join(" ", .BaseAreaType, ToSTR(.BaseAreaValue), .BaseAreaUnits))
        End With
    End Sub

    ' The same for a check valve's user base diameter.
    <Fact>
    Public Sub CheckValveUserBaseDiameterTakesDiameterUnits()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.CHECK_VALVE)
        Dim Offered As Boolean
        Dialogs.Answer(Of CheckValveForm)(Sub(f)
                                              f.OPT_Loss_KConstant.Checked = True
                                              f.TXT_Loss.Text = "2"
                                              f.CMB_BaseAreaType.SelectedIndex = f.CMB_BaseAreaType.FindStringExact("User Specified Diameter")
                                              Offered = f.TXT_UserBaseArea.Enabled And Change_ComboBox_ListIndex(f.CMB_UserBaseAreaUnits, "inches", False, False, False)
                                              f.TXT_UserBaseArea.Text = "2"
                                              f.BTN_OK.PerformClick()
                                          End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.True(Offered)
        With JctObj(J).JCheckValve
            Assert.Equal("3 2 inches", String.Join(" ", .BaseAreaType, ToSTR(.BaseAreaValue), .BaseAreaUnits))
        End With
    End Sub

    ' A valve of user 3-K (Darby) data given Ki -2 in its window: OK refuses it with the message
    ' for Ki, and the valve keeps its Ki of 1 (OK stored -2).
    <Fact>
    Public Sub ValveThreeKRefusesANegativeKi()
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.VALVE)
        With JctObj(J).JValve
            .ValveSource = valveSourceEnum.valveSourceDarby3K
            .Darby3KLossType = 11
            .LossValueUser = 0.5
            .LossValueUser2 = 1
            .LossValueUser3 = 4
        End With
        Dim Refused As Boolean
        Dialogs.Answer(Of ValveForm)(Sub(f)
                                         f.TXT_Loss2.Text = "-2"
                                         f.BTN_OK.PerformClick()
                                         Refused = f.Visible
                                         If f.Visible Then f.BTN_Cancel.PerformClick()
                                     End Sub)
        OpenJunctionWindow(J)
        Assert.True(Refused)
        Assert.Equal({"A negative Ki is not allowed. Please enter a new Ki that is non-negative."}, Dialogs.Messages)
        Assert.Equal(1.0!, JctObj(J).JValve.LossValueUser2)
    End Sub

    ' A compressor between the two pressure junctions on constraint set "Rise"; its window, opened
    ' next, opens the Constraints window from its Sizing tab, where the set is picked and the menu
    ' item given is clicked, then both windows are cancelled.
    Private Function CompressorOnSetRiseWithConstraintsItem(Item As Func(Of PumpOptimizationForm, ToolStripItem)) As Integer
        BuildTwoPressureModel()
        Dim J As Integer = AddJunctionBetween(JunctionTypeEnum.PUMP)
        ' Automatic sizing is a licensed module: the test starts behind its check.
        FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork
        PumpConstraints.CreateConstraintSet("Rise")
        JctObj(J).JPump.AddConstraint("Rise")
        Dialogs.Answer(Of PumpForm)(Sub(f)
                                        f.TAB_Specs.SelectedTab = f.TAB_Sizing
                                        f.BTN_Constraints.PerformClick()
                                        f.BTN_Cancel.PerformClick()
                                    End Sub)
        Dialogs.Answer(Of PumpOptimizationForm)(Sub(f)
                                                    f.LST_ConstraintDataSets.SelectedIndex = 0
                                                    GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.mEditConstraint, {New ToolStripItemClickedEventArgs(Item(f))})
                                                    f.BTN_Cancel.PerformClick()
                                                End Sub)
        Return J
    End Function

    ' A compressor on constraint set "Rise": the set renamed "Lift" in the Constraints window opened
    ' from the compressor's window, then Cancel there and in the compressor's window, leaves the set
    ' and the compressor both on "Rise" (the compressor kept "Lift", a set the model no longer had).
    <Fact>
    Public Sub CancelledConstraintSetRenameLeavesTheCompressorOnItsSet()
        Dim J As Integer = CompressorOnSetRiseWithConstraintsItem(Function(f) f.mRenameSet)
        Dialogs.Answer(Of NameForm)(Sub(f)
                                        f.TXT_Name.Text = "Lift"
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal("Rise", PumpConstraints.ConstraintSet(1).SetName)
        Assert.Equal("Rise", JctObj(J).JPump.ConstraintName(1))
    End Sub

    ' A compressor on constraint set "Rise", added between the two pressure junctions: deleting the
    ' set from the Constraints window asks first and lists that compressor as the one to lose it
    ' (the list named the junction whose index was the compressor's number, J1).
    <Fact>
    Public Sub ConstraintSetDeleteListsTheCompressorUsingIt()
        Dim J As Integer = CompressorOnSetRiseWithConstraintsItem(Function(f) f.mDeleteSet)
        Dim Listed As String = Nothing
        Dialogs.Answer(Of InfoForm)(Sub(f)
                                        Listed = f.LST_Info.AFTList(f.LST_Info.AFTList.Count - 1).Name
                                        f.BTN_Cancel.PerformClick()
                                    End Sub)
        OpenJunctionWindow(J)
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(JctObj(J).NumberAndName(True, 1, False), Listed)
    End Sub

End Class
