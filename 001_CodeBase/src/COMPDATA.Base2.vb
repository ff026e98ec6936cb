Option Compare Text
Option Strict Off
Option Explicit On

Partial Module COMPDATA

    ''' <summary>
    ''' Asks for a larger maximum number of data points in the tables, grows the grid to it and
    ''' keeps it in the general preferences and the INI file (moved from the left-out newer
    ''' ComponentData module).
    ''' </summary>
    Friend Sub ChangeMaxAllowedDataPoints(ByRef grd As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ThisForm As Form)
        Dim LocFrm As General_Textbox_Form
        Dim NewMaxAllowedRows As Integer
        Dim OldStartRow As Integer
        Dim OldEndRow As Integer
        Dim RetVal As Integer

        LocFrm = New General_Textbox_Form
        With LocFrm

            ' Stored limits below 50 are shown as 100. The check below still compares against the
            ' stored value, so accepting the suggested 100 counts as an increase.
            If GeneralPref.MaxDataPointsInTables >= 50 Then
                .TXT_Name.Text = GeneralPref.MaxDataPointsInTables.ToString
            Else
                .TXT_Name.Text = "100"
            End If
            .Text = "Change Maximum Allowed Data Points"
            .LBL_Header.Text = "Maximum Data Points (current = " + GeneralPref.MaxDataPointsInTables.ToString + "):"
            .OnlyNumericData = True
            .OnlyPositiveNoneZero = True
        End With

        LocFrm.ShowDialog(ThisForm)

        If LocFrm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            ' An empty entry leaves the grid and the preference unchanged.
            If Not String.IsNullOrEmpty(LocFrm.TXT_Name.Text) Then
                NewMaxAllowedRows = CommonNumbers.CInteger(LocFrm.TXT_Name.Text, False)
                ' Only a larger number takes effect. An equal value does nothing, and a smaller
                ' one is refused with a message, so the preference can never be lowered from here.
                If NewMaxAllowedRows > GeneralPref.MaxDataPointsInTables Then
                    'this is the increase existing data row case
                    OldEndRow = grd.Rows - GeneralPref.MaxDataPointsInTables
                    OldStartRow = grd.Rows - OldEndRow

                    CommonControls.ResetMaxGridRowsOnDataLoad(grd, NewMaxAllowedRows, OldEndRow)

                    'now update to user setting file for future uses
                    GeneralPref.MaxDataPointsInTables = NewMaxAllowedRows
                    ' The INI file is written only on this increase path, so the stored preference
                    ' and GeneralPref stay in step only when the limit grows.
                    RetVal = Common_Mod.WritePrivateProfileString("General Preferences", "MaxDataPointsInTables", CStr(NewMaxAllowedRows), GlobalDeclarations.INI_FileName)
                ElseIf NewMaxAllowedRows < GeneralPref.MaxDataPointsInTables Then
                    'cannot do this because you need to eliminate records or Data Sets in the firsat cases.
                    Dim myMsg As String = "The number of allowed data points cannot be reduced at this point. Please select User Options on the Tools menu and then select Other under the General category."
                    Common_Mod.ShowMessage(myMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The parameter data of the API for parameter ParamInfo.ID of object ObjInfo: its name (the
    ''' API's GetParameters or, from 5000 up, SetParameters name), its data type, the model's
    ''' change parameter of the same name (ChangePipeParams / ChangeJctParams, -1 where there is
    ''' none) and, when the pipe exists and there is output, its flow, temperature and length
    ''' results in solver units. Other values are left empty.
    ''' </summary>
    Friend Sub APIMapAndGetParameterData(ByRef ParamInfo As FileIO_Mod.APIParameterInfo, ByVal ObjInfo As FileIO_Mod.APIObjectInfo, ByVal ObjectExists As Boolean)
        Dim ParamName As String
        Dim ChangeParam As ChangeParamsEnum
        Dim OutputParam As Integer = -1
        Dim Values() As Double = Nothing

        If ParamInfo.ID >= AFTAPI.SetParameters.PipeLength Then
            ParamName = [Enum].GetName(GetType(AFTAPI.SetParameters), ParamInfo.ID)
        Else
            ParamName = [Enum].GetName(GetType(AFTAPI.GetParameters), ParamInfo.ID)
        End If
        If ParamName Is Nothing Then
            ParamInfo.ParamError = "Unknown parameter"
            ParamInfo.DataType = "ERR"
            Exit Sub
        End If
        ParamInfo.Name = ParamName

        ' The change parameters carry the API names behind "prm" (junction ones behind "prmJct").
        ParamInfo.ChangeParamEquivalentID = -1
        If [Enum].TryParse("prm" & ParamName, True, ChangeParam) OrElse [Enum].TryParse("prmJct" & ParamName, True, ChangeParam) Then
            ParamInfo.ChangeParamEquivalentID = ChangeParam
        End If

        If ParamName.EndsWith("Name") Or ParamName.EndsWith("Material") Or ParamName.EndsWith("NominalSizeSet") Or ParamName.EndsWith("NominalTypeSet") Then
            ParamInfo.DataType = "String"
        ElseIf ParamName.EndsWith("SpecialCond") Or ParamName.EndsWith("OptLevel") Or ParamName.EndsWith("Type") Or ParamName.EndsWith("Trigger") Or ParamName.EndsWith("NominalSizeInc") Then
            ParamInfo.DataType = "Integer"
        Else
            ParamInfo.DataType = "Single"
        End If

        If Not ObjectExists Or ObjInfo.Type <> AFTAPI.ObjectType.Pipe Then Exit Sub
        Select Case ParamName
            Case "VolumetricFlowrate"
                OutputParam = PipeOutputParameters.OUT_PIPE_Q_AVG
                ParamInfo.Units = "ft3/sec"
            Case "MassFlowrate"
                OutputParam = PipeOutputParameters.OUT_PIPE_MDOT
                ParamInfo.Units = "lbm/sec"
            Case "TemperatureInlet"
                OutputParam = PipeOutputParameters.OUT_PIPE_T_IN
                ParamInfo.Units = "deg. R"
            Case "TemperatureOutlet"
                OutputParam = PipeOutputParameters.OUT_PIPE_T_OUT
                ParamInfo.Units = "deg. R"
            Case "PipeLength"
                OutputParam = PipeOutputParameters.OUT_PIPE_L
                ParamInfo.Units = "feet"
        End Select
        If OutputParam < 0 Or Not OutputData.IsThereOutput Then Exit Sub
        GetPipeOutputVars(Values, OutputParam, "", ObjInfo.Index, False, False)
        If Values IsNot Nothing AndAlso ObjInfo.Index <= UBound(Values) Then
            ParamInfo.Value = CDecimalWrite(ToSTR(Values(ObjInfo.Index)))
        End If
    End Sub

End Module
