Option Compare Text

Imports VB = Microsoft.VisualBasic
Imports AftMath
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports System.Runtime.InteropServices
Imports ElementList = C1.Win.C1Command.ElementList
Imports AFTWinControls
Imports System.Linq
Imports DateTimeHelper

Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

    Private Sub Transfer_OutputData(ByVal ConnectBD As Boolean)

        Dim RowIndex As Integer

        'Checks if the user wants a connection to the database & if the form is loading
        '(We assume that, if we were loading, we would not want a connection)
        If ConnectBD = True Then

            'If we are processing output for the RUN report then set
            'the run flag for this report
            Dim OutTypeNum As Integer
            Dim OutTypeGroup As Integer
            OUTPUT.GetDBDefault(4, OutTypeNum, OutTypeGroup)

            With CHK_DB
                If .Enabled = True Then
                    If .CheckState = 1 Then
                        'try to ensure that a default entry exists
                        'in the database
                        If OutTypeNum = 2 Or ResetDBFlag = -1 Then
                            BTN_UserDefault_Click(BTN_UserDefault, New System.EventArgs())
                        End If
                        COMPDATA.DatabaseObj(CInteger(CHK_DB.Tag, False)).DBField(4) = 1
                    Else
                        COMPDATA.DatabaseObj(CInteger(CHK_DB.Tag, False)).DBField(4) = 2
                    End If
                End If
            End With

        End If

        SetOutputParamDisplayStatus(COMPDATA.PipeOutputParams, 167, COMPDATA.OutputData.DisplayOrderPipe, COMPDATA.OutputData.NumPipeParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.JctOutputParams, 66, COMPDATA.OutputData.DisplayOrderJct, COMPDATA.OutputData.NumJctParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.PumpSumOutputParams, 46, COMPDATA.OutputData.DisplayOrderPumpSum, COMPDATA.OutputData.NumPumpSumParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.ValveSumOutputParams, 24, COMPDATA.OutputData.DisplayOrderValveSum, COMPDATA.OutputData.NumValveSumParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.TankSumOutputParams, 14, COMPDATA.OutputData.DisplayOrderTankSum, COMPDATA.OutputData.NumTankSumParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.SlurryOutputParams, 52, COMPDATA.OutputData.DisplayOrderSlurry, COMPDATA.OutputData.NumSlurryParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.PipeTransOutputParams, 167, COMPDATA.OutputData.DisplayOrderPipeTrans, COMPDATA.OutputData.NumPipeTransParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.JctTransOutputParams, 66, COMPDATA.OutputData.DisplayOrderJctTrans, COMPDATA.OutputData.NumJctTransParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.PipeHTOutputParams, 22, COMPDATA.OutputData.DisplayOrderPipeHT, COMPDATA.OutputData.NumPipeHTParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.PumpTransSumOutputParams, 46, COMPDATA.OutputData.DisplayOrderPumpTrans, COMPDATA.OutputData.NumPumpTransSumParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.ValveTransSumOutputParams, 24, COMPDATA.OutputData.DisplayOrderValveTrans, COMPDATA.OutputData.NumValveTransSumParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.HexSumOutputParams, 22, COMPDATA.OutputData.DisplayOrderHexSum, COMPDATA.OutputData.NumHexSumParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.HexTransSumOutputParams, 22, COMPDATA.OutputData.DisplayOrderHexTrans, COMPDATA.OutputData.NumHexTransSumParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.TankTransSumOutputParams, 14, COMPDATA.OutputData.DisplayOrderTankTrans, COMPDATA.OutputData.NumTankTransSumParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.CostReportOutputParams, 23, COMPDATA.OutputData.DisplayOrderCostReport, COMPDATA.OutputData.NumCostReportParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.SlurryTransOutputParams, 52, COMPDATA.OutputData.DisplayOrderSlurryTrans, COMPDATA.OutputData.NumSlurryTransParamsUsed)
        SetOutputParamDisplayStatus(COMPDATA.PipeOptOutputParams, 16, COMPDATA.OutputData.DisplayOrderPipeOpt, COMPDATA.OutputData.NumPipeOptParamsUsed)

        'Save General Output Options
        COMPDATA.OutputData.ShowOptOnly = 0
        COMPDATA.OutputData.HighlightOpt = 0
        COMPDATA.OutputData.DontShowZeroCost = 0
        COMPDATA.OutputData.GroupPipeCosts = 0
        COMPDATA.OutputData.ShowSubTotalsOnly = 0
        If CHK_ShowOptOnly.CheckState = 1 Then COMPDATA.OutputData.ShowOptOnly = -1
        If CHK_HighlightOpt.CheckState = 1 Then COMPDATA.OutputData.HighlightOpt = -1
        If CHK_DontShowOptZero.CheckState = 1 Then COMPDATA.OutputData.DontShowZeroCost = -1
        If CHK_GroupPipeCosts.CheckState = 1 Then COMPDATA.OutputData.GroupPipeCosts = -1
        If CHK_ShowSubtotals.CheckState = 1 Then COMPDATA.OutputData.ShowSubTotalsOnly = -1

        'Save Unit Systems vs Output preferences
        COMPDATA.OutputData.UnitStyle = CMB_UnitStyle.AFTListSelectedValue
        COMPDATA.OutputData.SubtotalNumDecimal = CMB_NumDecPlaces_Subtotals.SelectedIndex
        COMPDATA.OutputData.ItemsNumDecimal = CMB_NumDecPlaces_Items.SelectedIndex

        'Enable Cost Conversion Default to APP SETTINGS.
        SetUserCostReportUnits()

        'Set Output Type Preferences
        COMPDATA.OutputData.TitleFileName = -1
        COMPDATA.OutputData.IterToler = -1
        COMPDATA.OutputData.ModFluid = -1
        COMPDATA.OutputData.OverallPTF = -1
        COMPDATA.OutputData.PumpDetail = -1
        COMPDATA.OutputData.ValveDetail = -1
        COMPDATA.OutputData.HexDetail = -1
        COMPDATA.OutputData.TankDetail = -1
        COMPDATA.OutputData.ShowThreeWayValves = -1
        COMPDATA.OutputData.BalanceDetail = -1
        COMPDATA.OutputData.DetailedOptControls = -1
        COMPDATA.OutputData.ShowReliefValves = -1
        COMPDATA.OutputData.ShowCheckValves = -1
        COMPDATA.OutputData.ShowControlValves = -1
        COMPDATA.OutputData.ShowRegularValves = -1

        If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 0, 0, 0, 0) = CellCheckedSettings.flexUnchecked Then _
            COMPDATA.OutputData.TitleFileName = 0

        If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 1, 0, 1, 0) = CellCheckedSettings.flexUnchecked Then _
            COMPDATA.OutputData.IterToler = 0


        If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 2, 0, 2, 0) = CellCheckedSettings.flexUnchecked Then _
            COMPDATA.OutputData.ModFluid = 0

        If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 3, 0, 3, 0) = CellCheckedSettings.flexUnchecked Then _
            COMPDATA.OutputData.OverallPTF = 0

        If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 4, 0, 4, 0) = CellCheckedSettings.flexUnchecked Then _
            COMPDATA.OutputData.PumpDetail = 0

        If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 5, 0, 5, 0) = CellCheckedSettings.flexUnchecked Then _
            COMPDATA.OutputData.ValveDetail = 0

        If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 11, 0, 11, 0) = CellCheckedSettings.flexUnchecked Then _
            COMPDATA.OutputData.HexDetail = 0

        If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 12, 0, 12, 0) = CellCheckedSettings.flexUnchecked Then _
            COMPDATA.OutputData.TankDetail = 0

        If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 13, 0, 13, 0) = CellCheckedSettings.flexUnchecked Then _
            COMPDATA.OutputData.BalanceDetail = 0

        If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 14, 0, 14, 0) = CellCheckedSettings.flexUnchecked Then _
            COMPDATA.OutputData.DetailedOptControls = 0

        If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 5, 0, 5, 0) = CellCheckedSettings.flexChecked Then

            If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 6, 0, 6, 0) = CellCheckedSettings.flexUnchecked Then _
                COMPDATA.OutputData.ShowControlValves = 0

            If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 7, 0, 7, 0) = CellCheckedSettings.flexUnchecked Then _
                COMPDATA.OutputData.ShowReliefValves = 0

            If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 8, 0, 8, 0) = CellCheckedSettings.flexUnchecked Then _
                COMPDATA.OutputData.ShowCheckValves = 0

            If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 9, 0, 9, 0) = CellCheckedSettings.flexUnchecked Then _
                COMPDATA.OutputData.ShowRegularValves = 0

            If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 10, 0, 10, 0) = CellCheckedSettings.flexUnchecked Then _
                COMPDATA.OutputData.ShowThreeWayValves = 0

        End If

        Dim bool_raised As Boolean = False
        For RowIndex = 6 To 10
            If GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, RowIndex, 0, RowIndex, 0) = CellCheckedSettings.flexChecked Then _
                bool_raised = True
        Next
        If Not bool_raised Then COMPDATA.OutputData.ValveDetail = 0

        'set display/not display indicator for each pipe
        Dim PID As Integer
        For RowIndex = 0 To LST_ShowPipes.AFTList.Count - 1
            PID = LST_ShowPipes.AFTList(RowIndex).Value
            PipeObj(PID).ShowInOutput = CInt(LST_ShowPipes.GetItemChecked(RowIndex))
        Next

        'set display/not display indicator for each junction
        Dim JID As Integer
        For RowIndex = 0 To LST_ShowJcts.AFTList.Count - 1
            JID = LST_ShowJcts.AFTList(RowIndex).Value
            JctObj(JID).ShowInOutput = CInt(LST_ShowJcts.GetItemChecked(RowIndex))
        Next


        'Special information columns for output
        '======================================================================================================
        COMPDATA.OutputData.Digits = CInteger(CMB_Digits.Text, False)
        COMPDATA.OutputData.OutputToPrinter = CInt(CHK_OutputToPrinter.CheckState)
        COMPDATA.OutputData.WrapHeaders = CInt(CHK_WrapHeaders.CheckState)
        COMPDATA.OutputData.OutputToFile = CInt(CHK_OutputToFile.CheckState)
        COMPDATA.OutputData.AutoTransfer = CInt(CHK_TransferToInitial.CheckState)
        COMPDATA.OutputData.XferValveState = CInt(CHK_XferVlvState.CheckState)
        COMPDATA.OutputData.SaveModel = CInt(CHK_SaveModel.CheckState)

        'Number Format Preferences
        COMPDATA.OutputData.Exponential = CInt(CHK_UseExponent.CheckState)
        COMPDATA.OutputData.DecAlign = CMB_AlignmentOptions.SelectedIndex
        COMPDATA.OutputData.Limit = CMB_Limit.SelectedIndex + 4

        'Design alert colors
        If OPT_DesignAlertInverse.Checked Then
            COMPDATA.OutputData.DesignAlertReverseColors = True
        Else
            COMPDATA.OutputData.DesignAlertReverseColors = False
            COMPDATA.OutputData.DesignAlertBackColor = TXT_DesignAlertBackColor.BackColor
        End If

        'Grid headers and column headers
        If OPT_GridHeaderBW.Checked Then
            COMPDATA.OutputData.ShowGridsBW = True
        Else
            COMPDATA.OutputData.ShowGridsBW = False
            COMPDATA.OutputData.HeaderColor = TXT_GridHeaderColor.BackColor
            COMPDATA.OutputData.FixedColColor = TXT_GridHeaderColor.BackColor
        End If

        COMPDATA.OutputData.ShowResultsDiagCol = CInt(CHK_ShowResultsDiagram.CheckState)

        'Transfer titles from text boxes on general output form
        COMPDATA.OutputData.Title = TXT_Title.Text
        COMPDATA.OutputData.Title = Non_vbCrLf_String(COMPDATA.OutputData.Title)
        If FORMInput.LST_GeneralInput IsNot Nothing Then
            If FORMInput.LST_GeneralInput.Items.Count > 0 Then
                FORMInput.LST_GeneralInput.Items.Item(0) = "Title: " & VB.Trim(COMPDATA.OutputData.Title)
            Else
                FORMInput.LST_GeneralInput.Items.Add("Title: " & VB.Trim(COMPDATA.OutputData.Title))
            End If
        End If

        COMPDATA.OutputData.OutputReference = TXT_ReferenceInfo.Text

        'Time Format
        If XTSEnabled = True Then

            COMPDATA.OutputData.TimeFormat = CMB_TimeFormat.Text
            Dim NumberIndex As Integer
            NumberIndex = 1
            Do While NumberIndex <> 4
                If COMPDATA.OutputData.TimeFormat = GetNumberFormatTextFromIndex(NumberIndex) Then
                    COMPDATA.OutputData.TimeFormat = ToSTR(NumberIndex)
                    Exit Do
                End If
                NumberIndex = NumberIndex + 1
            Loop
        End If

        'transfer changes made during output session to
        'permanent storage
        COMPDATA.NumJctDeltas = TempNumDeltas
        ReDim JctDeltas(COMPDATA.NumJctDeltas)
        Dim DeltaIndex As Integer
        For DeltaIndex = 1 To COMPDATA.NumJctDeltas
            JctDeltas(DeltaIndex).DeltaType = TempDelta(DeltaIndex).DeltaType
            JctDeltas(DeltaIndex).JctDeltaUnits = TempDelta(DeltaIndex).JctDeltaUnits
            JctDeltas(DeltaIndex).UpJct = TempDelta(DeltaIndex).UpJct
            JctDeltas(DeltaIndex).DownJct = TempDelta(DeltaIndex).DownJct
        Next

        'multi-scenario output preferences
        With COMPDATA.ScenarioMgr
            .AddOutputScenario(-1, Color.White, True)

            With GRD_ScenarioColors
                Dim tempid As Integer
                Dim OutColor As Color
                For RowIndex = 1 To .Rows - 1
                    Try
                        OutColor = .Cell(CellPropertySettings.flexcpData, RowIndex, 1, RowIndex, 1)
                    Catch ex As Exception
                        OutColor = Color.White
                    End Try
                    tempid = .RowData(RowIndex)
                    COMPDATA.ScenarioMgr.AddOutputScenario(tempid, OutColor, False)
                Next RowIndex
            End With

            .MSOutputNameFormat = CommonControls.GetOption(FRM_NameFormat, -1)
            .MSOutputDispCurrent = CommonControls.GetOption(FRM_DisplayCurrentScenario, -1)
        End With

        COMPDATA.OutputData.MultiScenDisplay = CommonControls.GetOption(FRM_DisplayType, -1)


    End Sub

    Private Sub TAB_Output_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Output.SelectedIndexChanged
        DisableTabs(TAB_Output)
    End Sub

    Private Sub TBS_OutputType_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TBS_OutputType.Click
        GRD_OutputTypeParamsShown.Row = 0
        WorkingOutputType = GetOutputType()
        LoadOutputTypeParams(WorkingOutputType)
        LVW_OutParamDescription.Items.Clear()
    End Sub

    Private Sub TVW_OutputTypeParameters_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_OutputTypeParameters.AfterSelect

        Dim ParentTag As String
        Dim NodeIndex As Integer
        Dim ParentIndex As Integer
        If EXE_Mode Then On Error Resume Next
        With TVW_OutputTypeParameters
            If .SelectedNode Is Nothing Then Return

            With .SelectedNode
                If .Parent Is Nothing Then
                    ParentIndex = -1
                Else
                    ParentTag = CStr(.Tag)
                    ParentIndex = CInteger(VB.Right(ParentTag, Len(ParentTag) - 1), False)
                End If
            End With
        End With

        With LST_OutputTypeParameters
            For NodeIndex = 0 To .AFTList.Count - 1
                If .AFTList(NodeIndex).Value = ParentIndex Then
                    .AFTListSetSelectedItem(LST_OutputTypeParameters.AFTList(NodeIndex).Name, True)
                Else
                    Call .SetSelected(.AFTListGetIndex(.AFTList(NodeIndex).Name), False)
                End If
            Next NodeIndex
        End With
    End Sub

    Private Sub TVW_OutputTypeParameters_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TVW_OutputTypeParameters.DoubleClick
        If TVW_OutputTypeParameters.SelectedNode IsNot Nothing Then
            Call BTN_AddOutputParam_Click(BTN_AddOutputParam, New System.EventArgs())
        End If
    End Sub

    Private Sub TXT_Title_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Title.TextChanged
        Dim StartStr As String
        Dim EndStr As String
        Dim SPoint As Integer
        Dim Answer As String

        If EXE_Mode = True Then On Error Resume Next


        With TXT_Title
            If Len(.Text) > 100 Then
                Answer = "Titles are allowed a maximum of 100 characters."
                Call MsgBox(Answer, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
                SPoint = .SelectionStart
                If SPoint > 100 Then
                    StartStr = VB.Left(.Text, 100)
                    EndStr = ""
                Else
                    EndStr = Mid(.Text, SPoint + 1, 101 - SPoint)
                    StartStr = VB.Left(.Text, SPoint - 1)
                End If
                .Text = StartStr & EndStr
                .SelectionStart = SPoint - 1
            End If
        End With
        Exit Sub

    End Sub

    Private Sub VSC_DeltaList_Change(ByVal newScrollValue As Integer)

        Dim OldIndex As Integer
        Dim NewIndex As Integer
        Dim OldName As String
        Dim OldTempDelta As Integer
        Dim DeltaUnits As String

        OldIndex = LST_Deltas.SelectedIndex

        If OldIndex < 0 Or ScrollFlag = 0 Then Exit Sub
        OldName = LST_Deltas.AFTList(OldIndex).Name
        OldTempDelta = LST_Deltas.AFTList(OldIndex).Value

        NewIndex = newScrollValue

        LST_Deltas.AFTList.RemoveAt(OldIndex)
        LST_Deltas.AFTListInsert(newScrollValue, OldName, OldTempDelta)
        LST_Deltas.SelectedIndex = newScrollValue

        SwapIntegers(TempDelta(OldIndex + 1).DeltaType, TempDelta(NewIndex + 1).DeltaType)
        DeltaUnits = TempDelta(OldIndex + 1).JctDeltaUnits
        TempDelta(OldIndex + 1).JctDeltaUnits = TempDelta(NewIndex + 1).JctDeltaUnits
        TempDelta(NewIndex + 1).JctDeltaUnits = DeltaUnits
        SwapIntegers(TempDelta(OldIndex + 1).UpJct, TempDelta(NewIndex + 1).UpJct)
        SwapIntegers(TempDelta(OldIndex + 1).DownJct, TempDelta(NewIndex + 1).DownJct)

        Exit Sub

    End Sub

    Private Sub VSC_ReorderShowParams_Change(ByVal newScrollValue As Integer)
        Dim RowIndex As Integer
        Dim TempIndex As Integer

        If EXE_Mode = True Then On Error Resume Next

        If LoadFlag = True Then Exit Sub

        If (GRD_OutputTypeParamsShown.Rows <= 1) Or ScrollFlag = 0 Then Exit Sub

        If CHK_DB.CheckState = 1 Then CHK_DB.CheckState = 0

        With GRD_OutputTypeParamsShown
            TempIndex = .Row
            RowIndex = TempIndex
            If .Row > newScrollValue Then

                If .Row = 1 Then Exit Sub


                .RowPosition(.Row) = .Row - 1

                .Row = .Row - 1

                .ShowCell(.Row, 0)

                RowIndex = RowIndex - 1
            Else

                If .Row = .Rows - 1 Then Exit Sub

                'Use the following setting to swap the values
                .RowPosition(.Row) = .Row + 1

                .Row = .Row + 1

                .ShowCell(.Row, 0)

                RowIndex = RowIndex + 1
            End If
        End With


        'Swap parameters in the GRD_OutputTypeParamsShown control to change display order
        With GRD_OutputTypeParamsShown
            MoveShownParam(TempIndex, RowIndex)
        End With

    End Sub

End Class
