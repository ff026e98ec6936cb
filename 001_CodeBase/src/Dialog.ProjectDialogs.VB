Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module Dialog


#Region "Save Project As"

    Sub SaveProjectAsDialog(ByRef Cancel_Op As Boolean)
        ' Displays the common dialog to get the Arrow project filename
        ' and saves the project under the chosen filename.

        Dim Temp_Name, Temp_Path As String
        Dim namelen As Integer
        Dim Rtn As System.Windows.Forms.DialogResult

        Temp_Name = ProjectName
        Temp_Path = ProjectPathName

        With FORMMDI.CMDialogSave

            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = True
            .Title = "Save As"
            .Filter = "Contoso Arrow (*.aro)|*.aro"
            .FilterIndex = 1
            .DefaultExt = "aro"

            .FileName = "*.aro"


            If ProjectName <> "Untitled" Then
                .FileName = ProjectName
            Else
                .FileName = ""
            End If

            .InitialDirectory = CurDir()

            Rtn = .ShowDialog()

        End With

        If Rtn <> System.Windows.Forms.DialogResult.OK Then
            '** If "Save Project As Dialog" is cancelled then unwind
            ' and face return to calling procedure using parameter Cancel_Op.
            Cancel_Op = True
            AutoSaveObj.AutoSaveStarted = False
            Exit Sub
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            namelen = Len(FORMMDI.CMDialogSave.FileName)
            ProjectPathName = FORMMDI.CMDialogSave.FileName
            ProjectName = RightX(FORMMDI.CMDialogSave.FileName, InStrRev(FORMMDI.CMDialogSave.FileName, "\"))
            GeneralPref.NumBackups = -GeneralPref.NumBackups
            SaveBuildFile(0, 0, True)
            LockBuildFile(True, "")
            GeneralPref.NumBackups = -GeneralPref.NumBackups

            If DemoType = 0 Or DemoType = 2 Then
                Update_INI_LastFiles()
                Update_LastFileOnMenus()

                Write_INI_Lastfiles()

                UpdateRecentFluidList()
                'change the main form caption
                SetWindowCaptions()
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If


    End Sub

    Sub SaveProjectDialog(ByRef Cancel_Op As Boolean)
        ' This procedure calls the "Save Project As Dialog" instead of directly
        ' saving out to the working Project file if it was found that the Project
        ' file had the 'Untitled' filename (Default name).
        If ToUpperAFT(Trim(ProjectName)) <> "UNTITLED" Then
            Cancel_Op = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            SaveBuildFile(0, 0, True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Else
            SaveProjectAsDialog(Cancel_Op)
        End If

    End Sub

#End Region


#Region "Save Custom Units and SI Defaults"

    Sub SaveUnitPref(ByVal FileNum As Integer)

        ' This Sub appends units data to an open Project file.
        ' --------------------------------------------------------------------------------------

        Dim PrefUnitStr As String
        Dim i As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        WriteCustomUnits(FileNum)

        PrintLine(FileNum, "Unit System= " & ParameterData.UnitSystem)
        PrintLine(FileNum, "SI Defaults= " & ParameterData.SIDefault)

        PrefUnitStr = "Preferred Units= "
        For i = 0 To 40
            PrefUnitStr = PrefUnitStr & ParameterData.PreferredUnits(i)
            If i < 40 Then PrefUnitStr = PrefUnitStr & ","
        Next i
        PrintLine(FileNum, PrefUnitStr)

        WriteUnitConfig(FileNum)
    End Sub
#End Region

#Region "Save Parametric preferences"
    Sub SaveParamPref(ByVal FileNum As Integer)

        ' This Sub appends Parametric data to an open Project file.

        If EXE_Mode Then
            On Error Resume Next
        End If

        PrintLine(FileNum, "HGL/Pressure= " & ParameterData.PressureType)
        PrintLine(FileNum, "Flow Rate= " & ParameterData.FlowType)
        PrintLine(FileNum, "Loss Model= " & ParameterData.LossType)
        PrintLine(FileNum, "Elevation Specified= " & ParameterData.ElevationSpecified)
        PrintLine(FileNum, "Default Elevation= " & CDecimalWrite(ToSTR(ParameterData.DefaultElevation)) & ", " & Trim(ParameterData.DefaultElevationUnits))
        PrintLine(FileNum, "TankUseElev= " & CBooleanWrite(ParameterData.TankDefaultUseElevation <> 0))
        PrintLine(FileNum, "PipeDesign= " & CDecimalWrite(ToSTR(ParameterData.DesignFactorPipe)))
        PrintLine(FileNum, "PipeDesignLosses= " & CDecimalWrite(ToSTR(ParameterData.DesignFactorPipeLosses)))
        PrintLine(FileNum, "PipeDesignHeatTransfer= " & CDecimalWrite(ToSTR(ParameterData.DesignFactorHeatTransfer)))
        PrintLine(FileNum, "JctDesign= " & CDecimalWrite(ToSTR(ParameterData.DesignFactorJct)))
        PrintLine(FileNum, "PumpDesign= " & CDecimalWrite(ToSTR(ParameterData.DesignFactorPump)))
        PrintLine(FileNum, "UseLastPipe= " & ToSTR(ParameterData.UseLastPipeAsDefault))
        PrintLine(FileNum, "LastMaterial= " & ParameterData.LastMaterial)
        PrintLine(FileNum, "LastSize= " & ParameterData.LastSize)
        PrintLine(FileNum, "LastType= " & ParameterData.LastType)
        PrintLine(FileNum, "DefaultMaterial= " & ParameterData.DefaultMaterial)

    End Sub
#End Region

#Region "Save Fitting and Losses Favorites"
    Sub SaveFittingAndLossesFavorites(ByVal FileNum As Integer)
        ' This Sub appends the favorite fittings and losses of each category to an open Project file.
        Dim AddLossCat As CAddLoss.addlossCatEnum
        Dim FavoriteOutp As String

        For AddLossCat = CAddLoss.addlossCatEnum.addlossCatElbow To CAddLoss.addlossCatEnum.addlossCatOther
            FavoriteOutp = AddLossMgr.GetAddLossCatText(AddLossCat, 0)
            FavoriteOutp = FavoriteOutp & " = " & AddLossMgr(AddLossCat).BuildFavoriteString()
            PrintLine(FileNum, FavoriteOutp)
        Next AddLossCat
    End Sub
#End Region

#Region "Save Visualization preferences"
    Sub SaveVisualPref(ByVal FileNum As Integer)
        ' This Sub appends Visualization data to an open Project file.
        Dim VisualOutp As String
        Dim MapCount As Integer
        Dim i As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Visual data -- color mapping

        VisualOutp = "VRShowOptions= "
        VisualOutp = VisualOutp & "0,0,0,0,"
        VisualOutp = VisualOutp & ToSTR(VisualOutput.ShowTitle) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.ShowFilename) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.ShowComment) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.ShowUnits) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.ShowOnFirstPipe) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.UseClosedSymbols) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.UseClosedStyle) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.ShowBackgroundPicture) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.ShowGrid) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.ShowScenarioName) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.ShowTime) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.VRShowLinkedPipes)
        PrintLine(FileNum, VisualOutp)
        PrintLine(FileNum, "AutoRefresh= " & ToSTR(VisualOutput.AutoRefresh))
        PrintLine(FileNum, "VRNumDigits= " & ToSTR(VisualOutput.Digits))
        PrintLine(FileNum, "VRFont= " & VisualOutput.Font.Name)
        VisualOutp = "VRFontStyle= " & ToSTR(VisualOutput.Font.Size) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.Font.Bold) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.Font.Italic)
        PrintLine(FileNum, VisualOutp)
        PrintLine(FileNum, "VRTitleFont= " & VisualOutput.TitleFont.Name)
        VisualOutp = "VRTitleFontStyle= " & ToSTR(VisualOutput.TitleFont.Size) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.TitleFont.Bold) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.TitleFont.Italic)
        PrintLine(FileNum, VisualOutp)
        PrintLine(FileNum, "VRLegendFont= " & VisualOutput.LegendFont.Name)
        VisualOutp = "VRLegendFontStyle= " & ToSTR(VisualOutput.LegendFont.Size) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.LegendFont.Bold) & ","
        VisualOutp = VisualOutp & ToSTR(VisualOutput.LegendFont.Italic)
        PrintLine(FileNum, VisualOutp)

        '** Massive changes with Color Maps. Write new Color Schemes first
        PrintLine(FileNum, "VRColorMapOptions= " & VisualOutput.VRColorMapOptions)
        For MapCount = 0 To 1
            PrintLine(FileNum, "VRNumColorMaps" & ToSTR(MapCount) & "= " & VisualOutput.VRColorMaps(MapCount))
            If VisualOutput.VRColorMaps(MapCount) > 0 Then
                PrintLine(FileNum, "VRColorMapParam" & ToSTR(MapCount) & "= " & VisualOutput.VRColorMapParam(MapCount) & ", " & VisualOutput.VRColorMapUnits(MapCount))
                PrintLine(FileNum, "VRColorMapAbsolute" & ToSTR(MapCount) & "= " & VisualOutput.VRColorMapAbs(MapCount))
                VisualOutp = "VRColorMapValue" & ToSTR(MapCount) & "= "
                For i = 1 To VisualOutput.VRColorMaps(MapCount) - 1
                    VisualOutp = VisualOutp & ToSTR(VisualOutput.VRColorMapValue(MapCount, i)) & ","
                Next
                VisualOutp = VisualOutp & ToSTR(VisualOutput.VRColorMapValue(MapCount, VisualOutput.VRColorMaps(MapCount)))
                PrintLine(FileNum, VisualOutp)
                VisualOutp = "VRColorMapOperation" & ToSTR(MapCount) & "= "
                For i = 1 To VisualOutput.VRColorMaps(MapCount) - 1
                    VisualOutp = VisualOutp & ToSTR(VisualOutput.VRColorMapOper(MapCount, i)) & ","
                Next
                VisualOutp = VisualOutp & ToSTR(VisualOutput.VRColorMapOper(MapCount, VisualOutput.VRColorMaps(MapCount)))
                PrintLine(FileNum, VisualOutp)
                VisualOutp = "VRColorMapColor" & ToSTR(MapCount) & "= "
                For i = 1 To VisualOutput.VRColorMaps(MapCount) - 1
                    VisualOutp = VisualOutp & ToSTR(VisualOutput.VRColorMapColor(MapCount, i)) & ","
                Next
                VisualOutp = VisualOutp & ToSTR(VisualOutput.VRColorMapColor(MapCount, VisualOutput.VRColorMaps(MapCount)))
                PrintLine(FileNum, VisualOutp)
            End If
        Next MapCount
        PrintLine(FileNum, "VROutputFilter= " & ToSTR(VisualOutput.VRParamFilter(1)))
        VisualOutp = "VRPipeOutput= " & ToSTR(VisualOutput.NumPipeParams(1))
        For i = 1 To VisualOutput.NumPipeParams(1)
            VisualOutp = VisualOutp & "," & ToSTR(VisualOutput.PipeParameters(1, i))
        Next i
        VisualOutp = VisualOutp & " "
        PrintLine(FileNum, VisualOutp)
        VisualOutp = "VRPipeOutputUnits= " & ToSTR(VisualOutput.NumPipeParams(1))
        For i = 1 To VisualOutput.NumPipeParams(1)
            VisualOutp = VisualOutp & "," & VisualOutput.PipeUnits(1, i)
        Next i
        VisualOutp = VisualOutp & " "
        PrintLine(FileNum, VisualOutp)
        VisualOutp = "VRJctOutput= " & ToSTR(VisualOutput.NumJctParams(1))
        For i = 1 To VisualOutput.NumJctParams(1)
            VisualOutp = VisualOutp & "," & ToSTR(VisualOutput.JctParameters(1, i))
        Next i
        VisualOutp = VisualOutp & " "
        PrintLine(FileNum, VisualOutp)

        VisualOutp = "VRJctOutputUnits= " & ToSTR(VisualOutput.NumJctParams(1))
        For i = 1 To VisualOutput.NumJctParams(1)
            VisualOutp = VisualOutp & "," & VisualOutput.JctUnits(1, i)
        Next i
        VisualOutp = VisualOutp & " "
        PrintLine(FileNum, VisualOutp)

        PrintLine(FileNum, "VRInputFilter= " & ToSTR(VisualOutput.VRParamFilter(0)))
        VisualOutp = "VRPipeInput= " & ToSTR(VisualOutput.NumPipeParams(0))
        For i = 1 To VisualOutput.NumPipeParams(0)
            VisualOutp = VisualOutp & "," & ToSTR(VisualOutput.PipeParameters(0, i))
        Next i
        VisualOutp = VisualOutp & " "
        PrintLine(FileNum, VisualOutp)
        VisualOutp = "VRJctInput= " & Str(VisualOutput.NumJctParams(0))
        For i = 1 To VisualOutput.NumJctParams(0)
            VisualOutp = VisualOutp & "," & ToSTR(VisualOutput.JctParameters(0, i))
        Next i
        VisualOutp = VisualOutp & " "
        PrintLine(FileNum, VisualOutp)

    End Sub
#End Region

#Region "Open Project"

    Sub OpenProjectDialog()
        'This routine uses a common dialog to open the file again
        Dim BadIntegrityFlag As Boolean
        Dim Temp_Name As String
        Dim MBRButtonRslt As Integer
        Dim MsgBoxText As String

        'this saves the name if a new file isnt selected
        Temp_Name = ProjectName

        If ModelSavedFlag = False And ViewerVersion = False Then
            MsgBoxText = "Save changes to '" & Temp_Name & "'?"
            MBRButtonRslt = VB.MsgBox(MsgBoxText, VB.MsgBoxStyle.AbortRetryIgnore Or VB.MsgBoxStyle.OkCancel Or VB.MsgBoxStyle.Question, AFTAppName)
            If MBRButtonRslt = VB.MsgBoxResult.Cancel Then
                Exit Sub
            ElseIf MBRButtonRslt = VB.MsgBoxResult.Yes Then


                SaveProjectDialog(BadIntegrityFlag)

                If BadIntegrityFlag Then
                    Exit Sub
                End If

            Else

                ScenarioMgr.ActiveScenario.ScenarioDataSavedFlag = False
                ScenarioMgr.DeleteAllUnSavedOutFiles()

            End If
        End If

        If BrowseToFile("Open Model", ProjectPathName, ProjectName) <> System.Windows.Forms.DialogResult.OK Then
            'if the user hits the cancel button then go back to whatever state you were in 
            Exit Sub
        End If

        ClearModelObjects()
        ClearOutputWindows(False, False, False, False, False)
        InitializeProjectObjects()

        If InStr(ProjectName, ".asf") > 0 Then
            OpenSuperfile()
        Else
            OpenNamedBuildFile()
        End If

        FORMWorkspace.SaveLastWorkspaceView(False)

    End Sub

#End Region

#Region "Print"
    Sub PrintGraphDialog()
        ' Prints the graph window unless running in Demo Option 1.
        Dim Msg As String

        If DemoType = 1 Then
            Msg = "You cannot print graphs in Demo Option 1."
            ShowMessage(Msg, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxButtons.OK, -1)
        Else
            SetBasicPrinterProperties(0)
            My.Forms.PrinterForm.PrimaryWindow = 4
            PrintReport(PrinterMod.ExportEnum.none)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    Sub PrintInputDialog()
        ' Prints the input window.
        My.Forms.PrinterForm.PrimaryWindow = 2
        SetBasicPrinterProperties(0)
        PrintReport(PrinterMod.ExportEnum.none)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Sub PrintOutputDialog()
        ' Prints the output window unless running in Demo Option 1.
        Dim Msg As String

        If DemoType = 1 Then
            Msg = "You cannot print output in Demo Option 1."
            ShowMessage(Msg, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxButtons.OK, -1)
        Else
            My.Forms.PrinterForm.PrimaryWindow = 3
            SetBasicPrinterProperties(0)
            PrintReport(PrinterMod.ExportEnum.none)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub
#End Region

#Region "Print Setup"
    Private Sub PrintSetupDialog()
        ' This routine allows the user to choose all print options in one
        ' print dialog instead of as different print options.
        Dim Msg As String

        With FORMMDI.CMDialogPrint
            .ShowHelp = True
            .ShowDialog()
        End With

        If Err.Number = 2 Then
            ' User does not want to set up printing, just returns the cancelerror
            Exit Sub
        ElseIf Err.Number <> 0 Then

            Msg = "The following error occurred while accessing printer setup:" & vbCrLf & vbCrLf
            Msg = Msg & Space(6) & CMDialogErrorCheck(Err.Number)
            MsgBox(Msg, VB.MsgBoxStyle.Exclamation + VB.MsgBoxStyle.OkOnly, AFTAppName)
            Exit Sub
        End If

    End Sub

#End Region

#Region " Open an Arrow Superfile "
    Function OpenSuperfile() As Boolean
    End Function
#End Region

#Region " Create an Arrow Superfile "
    Sub SaveSuperfile()
        Dim FN As Integer
        Dim Msg, SFFile(), OFN As String
        Dim response As System.Windows.Forms.DialogResult

        If DemoType = 1 Or DemoType = 3 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Msg = "Cannot create Superfiles with Demo Option " & ToSTR(DemoType) & "."
            ShowMessage(Msg, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxButtons.OK, -1)
            Exit Sub
        End If

        With FORMMDI.CMDialogSave

            .Title = "Create " & AppNameVer & " Superfile"
            .Filter = "Arrow Superfile (*.asf)|*.asf"
            .DefaultExt = "asf"
            .FileName = "*.asf"

            .OverwritePrompt = True
            .CheckPathExists = True
            response = .ShowDialog()
        End With
        If response = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        ElseIf Err.Number <> 0 Then
            Msg = "The following error occurred while saving to file:" & vbCrLf & vbCrLf
            Msg = Msg & Space(6) & CMDialogErrorCheck(Err.Number)
            MsgBox(Msg, VB.MsgBoxStyle.Exclamation Or VB.MsgBoxStyle.OkOnly, AFTAppName)
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Set up array with list of selected files. First element is name of superfile.

        ReDim SFFile(0 To 1)

        OFN = FORMMDI.CMDialogSave.FileName
        FN = FreeFile()

        PrintLine(FN, ToUpperAFT(GetAppVersionString(6)) & " SUPERFILE")

    End Sub

#End Region

#Region "Project References"
    Private Sub SaveReferences(ByVal FileNum As Integer)
        ' appends references to the open project file at any given time
        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[REFERENCE]")

    End Sub
#End Region
End Module
