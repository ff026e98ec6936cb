' The main window behind the licence check, as the tests drive it. The user's files and the models
' go to a temp folder.
Friend Module PipeNet

    Friend ReadOnly TempFolder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "PipeNet.Tests")).FullName

    ''' <summary>The folder of the user's files (INI, user data), empty at the first start.</summary>
    Friend ReadOnly UserFolder As String = NewUserFolder()

    Private Function NewUserFolder() As String
        Dim Folder As String = IO.Path.Combine(TempFolder, "User")
        If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
        Return IO.Directory.CreateDirectory(Folder).FullName
    End Function

    ''' <summary>
    ''' StartForm_Load's steps behind the licence check, then the main window shown.
    ''' </summary>
    Friend Sub OpenMainWindow()
        Dialogs.Watch()
        StartTests.StartBehindLicenceCheck()
        StartTests.ShowMainWindow()
    End Sub

    Friend Sub CloseMainWindow()
        ModelSavedFlag = True
        Dialogs.DisposeAnswered()
        ' Closing the main window is File, Exit, which ends the process; the tests only put the
        ' window away.
        If FORMMDI IsNot Nothing AndAlso Not FORMMDI.IsDisposed Then
            FORMMDI.Hide()
            FORMMDI.Dispose()
        End If
        Dialogs.Reset()
    End Sub

    Friend Function TempFile(ByVal Name As String) As String
        Dim FilePath As String = IO.Path.Combine(TempFolder, Name)
        If IO.File.Exists(FilePath) Then IO.File.Delete(FilePath)
        Return FilePath
    End Function

    ''' <summary>
    ''' Two assigned-pressure junctions (P1, by default 14.8, and 14.7 psia, at TdegF, by default 68
    ''' deg. F) placed on the workspace and one pipe between them (by default 1000 ft long, 0.05 ft
    ''' inside diameter), the way the API adds them; the data go into the members the property
    ''' windows fill. The working fluid is air.
    ''' </summary>
    Friend Sub BuildTwoPressureModel(Optional ByVal P1 As Single = 14.8, Optional ByVal TdegF As Single = 68, Optional ByVal LengthFt As Single = 1000, Optional ByVal IDFt As Single = 0.05)
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1, 100, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 2, 400, 100))
        Assert.Equal("", Api.AFTAPIAddPipe(1, 1, 2))
        ' The workspace joins pipe ends lying on junction icons to those junctions.
        AutoConnectAll(False)
        Assert.Equal(JctIndexFromTag(1), PipeObj(1).UpstreamJctIndex)
        Assert.Equal(JctIndexFromTag(2), PipeObj(1).DownstreamJctIndex)
        For Each Jct As Object() In {New Object() {1, P1}, New Object() {2, 14.7!}}
            With JctObj(JctIndexFromTag(CInt(Jct(0))))
                .JPresKnown.Pressure = CSng(Jct(1))
                .JPresKnown.PressureUnits = "psia"
                .JPresKnown.Temperature = TdegF
                .JPresKnown.TemperatureUnits = "deg. F"
                .IsJctDefined(False, False)
            End With
        Next
        With PipeObj(1)
            .LengthUnits = "feet"
            .AddLengthSegment(LengthFt)
            .IDUnits = "feet"
            .ID = IDFt
            .IsPipeDefined(True)
        End With
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.ProjectFluid(1).FluidName = "air"
        SystemData.NumberOfProjectFluids = 1
        ' The tests' hand values are the isothermal law's at each pipe's inlet temperature: Lumped
        ' Isothermal, as the Solution Control's OK leaves it with no temperature given.
        SolutionData.SolutionMethod = 7
        SolutionData.IsothermalTemperatureUnits = "None"
        ' What the system properties and property windows' OK buttons leave: the checklist updated.
        SetModelStatus(False, True, False)
        ModelSavedFlag = False
    End Sub

    ''' <summary>
    ''' File, Import Excel Change Data of a workbook whose AFT Transfer sheet holds one row for each
    ''' of Values: junction 2's parameter ParamID set equal to it. Returns the lines of the log.
    ''' </summary>
    Friend Function ImportJunction2Changes(ByVal ParamID As Integer, ByVal ParamArray Values() As String) As List(Of String)
        Dim Book As String = TempFile("Changes.xlsx")
        Dim Wb = New Microsoft.Office.Interop.Excel.Application().Workbooks.Add()
        Dim Sheet As Microsoft.Office.Interop.Excel.Worksheet = Wb.Worksheets(1)
        Sheet.Name = "AFT Transfer"
        For Row As Integer = 0 To Values.Length - 1
            For Each Cell As Object() In {New Object() {2, "Y"}, New Object() {3, 1}, New Object() {4, 2}, New Object() {5, ParamID}, New Object() {6, 1}, New Object() {7, Values(Row)}}
                Sheet.Cells(Row + 2, CInt(Cell(0))).Value = Cell(1)
            Next
        Next
        Wb.SaveAs(Book)
        Wb.Close(False)
        Dim Log As New List(Of String)
        Dialogs.AnswerFile(Book)
        Dialogs.Answer(Of InfoForm)(Sub(f)
                                        Log.AddRange(f.LST_Info.Items.Cast(Of Object).Select(Function(i) f.LST_Info.GetItemText(i)))
                                        f.BTN_Close.PerformClick()
                                    End Sub)
        FORMMDI.MNU_FileExcelImport()
        Return Log
    End Function

End Module
