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

End Class
