' Writes the output display preferences held in OutputData to an already open file, one "Key=
' value" line per setting, through VB's PrintLine on the caller's file number. For each report
' table (pipe, junction, pump summary, valve summary, Hex summary, tank summary, pipe sizing, cost
' report and pipe HT) it writes an Order line of parameter IDs and then a Units line of display
' units. Both lines of a pair are built by walking the same 1-based display order array up to its
' used count. After the tables it writes cost report flags, a positional General Section Options
' list, number formatting, output destination, transfer and color settings. The caller owns the
' file: it must be open for output before the call and closed afterwards.
Option Strict Off
Option Explicit On
Imports System.io

Partial Module Dialog

    ''' <summary>
    ''' FileNum must be the number of a file opened for output with FileOpen, and each PrintLine
    ''' call writes one complete line ending in a newline.
    ''' </summary>
    Public Sub SaveOutputPref(ByVal FileNum As Integer)

        Dim L As Integer
        Dim mline As String

        ' When EXE_Mode is set, a failing write or conversion is skipped and the following lines
        ' are still written; otherwise the first error propagates to the caller.
        If EXE_Mode Then On Error Resume Next

        mline = "Pipe Data Order= "
        ' Display order arrays are read from index 1 to the used count, so a count of zero skips
        ' the loop and writes just "Pipe Data Order= ". A comma goes before every item but the
        ' first, so IDs 4, 1 and 7 give "Pipe Data Order= 4,1,7" when ToSTR renders them as plain
        ' digits.
        For L = 1 To OutputData.NumPipeParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & ToSTR(OutputData.DisplayOrderPipe(L).ParamID)
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Pipe Data Units= "
        ' Uses the same array and count as the order line above, so the Nth unit belongs to the
        ' Nth parameter ID; the unit strings are appended as they are, without ToSTR.
        For L = 1 To OutputData.NumPipeParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & OutputData.DisplayOrderPipe(L).OutputDisplayUnits
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Junction Data Order= "
        For L = 1 To OutputData.NumJctParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & ToSTR(OutputData.DisplayOrderJct(L).ParamID)
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Junction Data Units= "
        For L = 1 To OutputData.NumJctParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & OutputData.DisplayOrderJct(L).OutputDisplayUnits
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Pump Summary Order= "
        For L = 1 To OutputData.NumPumpSumParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & ToSTR(OutputData.DisplayOrderPumpSum(L).ParamID)
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Pump Summary Units= "
        For L = 1 To OutputData.NumPumpSumParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & OutputData.DisplayOrderPumpSum(L).OutputDisplayUnits
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Valve Summary Order= "
        For L = 1 To OutputData.NumValveSumParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & ToSTR(OutputData.DisplayOrderValveSum(L).ParamID)
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Valve Summary Units= "
        For L = 1 To OutputData.NumValveSumParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & OutputData.DisplayOrderValveSum(L).OutputDisplayUnits
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Hex Summary Order= "
        For L = 1 To OutputData.NumHexSumParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & ToSTR(OutputData.DisplayOrderHexSum(L).ParamID)
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Hex Summary Units= "
        For L = 1 To OutputData.NumHexSumParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & OutputData.DisplayOrderHexSum(L).OutputDisplayUnits
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Tank Summary Order= "
        For L = 1 To OutputData.NumTankSumParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & ToSTR(OutputData.DisplayOrderTankSum(L).ParamID)
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Tank Summary Units= "
        For L = 1 To OutputData.NumTankSumParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & OutputData.DisplayOrderTankSum(L).OutputDisplayUnits
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Pipe Sizing Order= "
        For L = 1 To OutputData.NumPipeOptParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & ToSTR(OutputData.DisplayOrderPipeOpt(L).ParamID)
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Pipe Sizing Units= "
        For L = 1 To OutputData.NumPipeOptParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & OutputData.DisplayOrderPipeOpt(L).OutputDisplayUnits
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Cost Report Order= "
        For L = 1 To OutputData.NumCostReportParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & ToSTR(OutputData.DisplayOrderCostReport(L).ParamID)
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Cost Report Units= "
        For L = 1 To OutputData.NumCostReportParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & OutputData.DisplayOrderCostReport(L).OutputDisplayUnits
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        ' These flags and settings are joined with & rather than ToSTR, so they are written in
        ' whatever text form VB's string conversion gives for their type, for example True or
        ' False for a Boolean.
        PrintLine(FileNum, "Show Optimized Only= " & OutputData.ShowOptOnly)
        PrintLine(FileNum, "Highlight Optimized= " & OutputData.HighlightOpt)
        PrintLine(FileNum, "Dont Show Zero Cost= " & OutputData.DontShowZeroCost)
        PrintLine(FileNum, "Group Pipe Costs= " & OutputData.GroupPipeCosts)
        PrintLine(FileNum, "Show Subtotals Only= " & OutputData.ShowSubTotalsOnly)
        PrintLine(FileNum, "Unit Style= " & OutputData.UnitStyle)
        PrintLine(FileNum, "SubtotalNumDecimal= " & OutputData.SubtotalNumDecimal)
        PrintLine(FileNum, "ItemsNumDecimal= " & OutputData.ItemsNumDecimal)

        'hyd time data order
        mline = "Pipe HT Data Order= "
        ' The pipe HT parameters follow the same Order then Units pairing as the report tables
        ' above.
        For L = 1 To OutputData.NumPipeHTParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & ToSTR(OutputData.DisplayOrderPipeHT(L).ParamID)
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        mline = "Pipe HT Data Units= "
        For L = 1 To OutputData.NumPipeHTParamsUsed
            If L > 1 Then mline = mline & ","
            mline = mline & OutputData.DisplayOrderPipeHT(L).OutputDisplayUnits
        Next L
        mline = mline & ""
        PrintLine(FileNum, mline)

        ' These 15 values carry no names of their own, only a position in this comma-separated
        ' list, so the order of these statements decides which setting each value is. Here each
        ' comma is written after its value, which is why the last value has none.
        mline = "General Section Options= "
        mline = mline & ToSTR(OutputData.TitleFileName) & ","
        mline = mline & ToSTR(OutputData.IterToler) & ","
        mline = mline & ToSTR(OutputData.ModFluid) & ","
        mline = mline & ToSTR(OutputData.OverallPTF) & ","
        mline = mline & ToSTR(OutputData.PumpDetail) & ","
        mline = mline & ToSTR(OutputData.ValveDetail) & ","
        mline = mline & ToSTR(OutputData.HexDetail) & ","
        mline = mline & ToSTR(OutputData.BalanceDetail) & ","
        mline = mline & ToSTR(OutputData.ShowControlValves) & ","
        mline = mline & ToSTR(OutputData.ShowReliefValves) & ","
        mline = mline & ToSTR(OutputData.ShowCheckValves) & ","
        mline = mline & ToSTR(OutputData.ShowRegularValves) & ","
        mline = mline & ToSTR(OutputData.DetailedOptControls) & ","
        mline = mline & ToSTR(OutputData.TankDetail) & ","
        mline = mline & ToSTR(OutputData.ShowThreeWayValves)
        PrintLine(FileNum, mline)

        PrintLine(FileNum, "Wrap Headers= " & OutputData.WrapHeaders)

        ' Digits, exponential use, alignment and magnitude limit describe number formatting and
        ' are written as they are, each on its own keyed line.
        PrintLine(FileNum, "Digits= " & OutputData.Digits)
        PrintLine(FileNum, "Use Exponential= " & OutputData.Exponential)
        PrintLine(FileNum, "Column Alignment= " & OutputData.DecAlign)
        PrintLine(FileNum, "Magnitude Limit= " & OutputData.Limit)

        PrintLine(FileNum, "Output To Printer= " & OutputData.OutputToPrinter)
        PrintLine(FileNum, "Output To File= " & OutputData.OutputToFile)
        PrintLine(FileNum, "Auto Transfer Results= " & OutputData.AutoTransfer)
        PrintLine(FileNum, "Transfer Valve State= " & OutputData.XferValveState)
        PrintLine(FileNum, "Save Model After Transfer= " & OutputData.SaveModel)
        ' The title is free text appended verbatim, so whatever it contains, commas included, ends
        ' up on this line after the key.
        PrintLine(FileNum, "Analysis Title= " & OutputData.Title)
        PrintLine(FileNum, "TimeFormat= " & OutputData.TimeFormat)
        ' The design alert flag and the grid black-and-white flag go through CBooleanWrite rather
        ' than the plain & used for the earlier flags.
        PrintLine(FileNum, "DAReverseColors= " & CBooleanWrite(OutputData.DesignAlertReverseColors))
        ' Colors are written as the integer that ColorTranslator.ToOle returns, which puts red in
        ' the low byte, so pure red is written as 255.
        PrintLine(FileNum, "DABackColor= " & ToSTR(System.Drawing.ColorTranslator.ToOle(OutputData.DesignAlertBackColor)))
        PrintLine(FileNum, "DAForeColor= " & ToSTR(System.Drawing.ColorTranslator.ToOle(OutputData.DesignAlertForeColor)))
        PrintLine(FileNum, "GridHeaderColor= " & ToSTR(System.Drawing.ColorTranslator.ToOle(OutputData.HeaderColor)))
        PrintLine(FileNum, "GridFixedColumnColor= " & ToSTR(System.Drawing.ColorTranslator.ToOle(OutputData.FixedColColor)))
        PrintLine(FileNum, "ShowGridsBW= " & CBooleanWrite(OutputData.ShowGridsBW))
        PrintLine(FileNum, "ShowResultsDiagCol= " & ToSTR(OutputData.ShowResultsDiagCol))
        ' MultiScenDisplay is the last setting written and uses plain & concatenation like the
        ' earlier flags.
        PrintLine(FileNum, "MultiScenOutput= " & OutputData.MultiScenDisplay)

    End Sub

End Module
