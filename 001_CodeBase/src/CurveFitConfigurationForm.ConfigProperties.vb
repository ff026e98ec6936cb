' Exposes the form's pump configuration list and drives its status display. Configurations are
' held in 1-based arrays bounded by mvarNumPumpConfigs. The indexed properties read those arrays
' behind a range check, and NewConfigNumber maps a configuration's number at form opening to its
' current position through mvarOriginalConfigIndex. Setting PumpConfigDataStatus stores the status
' and, for non-simple pump configurations, rewrites the status label and enables Accept only when
' a curve fit or other data is complete. ItemSelectedToFitCurve maps a parameter to a row of the
' curve-fit checklist through GetCurveFitIndexForType.
Imports Northwoods.Go
Imports DevExpress.XtraSpreadsheet
Partial Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    Public WithEvents LBL_MinTempUnits As System.Windows.Forms.Label
    Public WithEvents LBL_MaxTempUnits As System.Windows.Forms.Label
    Public WithEvents CMB_UserRefDensityUnits As CodeBase.AFTComboBox
    Public WithEvents LBL_RefDensityAllConfigs As System.Windows.Forms.Label
    Public WithEvents BTN_RefDesnityInfo As System.Windows.Forms.Button
    Public WithEvents TXT_SolidBulkMod As System.Windows.Forms.TextBox
    Public WithEvents CMB_SolidBulkModUnits As CodeBase.AFTComboBox
    Public WithEvents LBL_SolidBulkMod As System.Windows.Forms.Label
    Public WithEvents GRA_Curve_5 As C1.Win.C1Chart.C1Chart
    Public WithEvents CMB_HIStandard As CodeBase.AFTComboBox

#Region " DECLARATIONS "

    ' DECLARE DATA STRUCTURE TO STORE RAW DATA ASSOCIATED WITH PUMP CONFIGS

#End Region

    Default ReadOnly Property ConfigRawData(ByVal Index As Integer) As CRawDataSet
        Get
            If EXE_Mode Then On Error Resume Next
            ' Valid indexes run from 1 to mvarNumPumpConfigs. For 0, a negative index or anything
            ' above the count, the assignment is skipped and the property yields Nothing.
            If (Index > 0) And (Index <= mvarNumPumpConfigs) Then
                ConfigRawData = mvarConfigRawData(Index)
            End If
        End Get
    End Property

    ReadOnly Property NumConfigs() As Integer
        Get
            Return mvarNumPumpConfigs
        End Get
    End Property

    ReadOnly Property OrigainalConfigIndex(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            ' This uses the same 1-based range check as ConfigRawData. Outside the range the
            ' getter reaches End Get with no Return, so it yields the Integer default of 0.
            If (Index > 0) And (Index <= mvarNumPumpConfigs) Then
                Return mvarOriginalConfigIndex(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' The position a configuration that was number OriginalIndex when the form opened has now;
    ''' 0 when it was deleted (or OriginalIndex is 0).
    ''' </summary>
    Public Function NewConfigNumber(ByVal OriginalIndex As Integer) As Integer
        Dim ConfigIndex As Integer

        ' Without this check, an OriginalIndex of 0 would match any slot that stores 0 and return
        ' that slot's position.
        If OriginalIndex <= 0 Then Return 0
        ' This is a linear search over the current positions. For example, with
        ' mvarOriginalConfigIndex(1 to 3) holding 3, 1 and 4 after original configuration 2 was
        ' removed, NewConfigNumber(4) returns 3, and NewConfigNumber(2) finds no match and falls
        ' through to 0.
        For ConfigIndex = 1 To mvarNumPumpConfigs
            If mvarOriginalConfigIndex(ConfigIndex) = OriginalIndex Then Return ConfigIndex
        Next ConfigIndex

        Return 0
    End Function

    ''' <summary>
    ''' The raw data set of configuration Index, as ConfigRawData.
    ''' </summary>
    ReadOnly Property RawData(ByVal Index As Integer) As CRawDataSet
        Get
            Return ConfigRawData(Index)
        End Get
    End Property

#Region " PROPERTIES "
    ' PUMP CONFIGURATION DATA STATUS INDICATOR
    Private Property PumpConfigDataStatus() As ConfigStatus
        Get
            Return mvarPumpConfigDataStatus
        End Get
        Set(ByVal value As ConfigStatus)
            ' UPDATE STATUS INDICATOR
            mvarPumpConfigDataStatus = value

            ' The new status is always stored first. The label and the Accept button are updated
            ' only for pump junctions with non-simple configurations, so the three other usage
            ' types and simple configurations leave the display as it was.
            If mvarFormUsageType = formusageEnum.formusageNonPumpJct Then
                Exit Property
            End If
            If mvarFormUsageType = formusageEnum.formusageReliefValve Then
                Exit Property
            End If
            If mvarFormUsageType = formusageEnum.formusageSpecialValve Then
                Exit Property
            End If
            If mvarConfigType = pumpconfigtype.configSimple Then
                Exit Property
            End If

            ' UPDATE TEXT AS NEEDED
            Select Case mvarPumpConfigDataStatus
                Case ConfigStatus.statusNONE
                    ' With no configurations yet, the prompt offers only Create. Otherwise it also
                    ' invites the user to select an existing configuration. Accept stays disabled
                    ' in both cases.
                    If mvarNumPumpConfigs = 0 Then
                        With LBL_ConfigurationStatus
                            .Text = "Click the Create button to define the first configuration."
                            .BackColor = Color.Lime
                            .ForeColor = Color.Black
                        End With
                        With BTN_Accept
                            .Enabled = False
                        End With
                    Else
                        With LBL_ConfigurationStatus
                            .Text = "No configuration selected. Select an existing configuration or click the Create button to create a new one."
                            .BackColor = Color.Lime
                            .ForeColor = Color.Black
                        End With
                        With BTN_Accept
                            .Enabled = False
                        End With
                    End If
                ' Merely viewing a configuration does not enable Accept, because there is nothing
                ' new to keep.
                Case ConfigStatus.statusView
                    With LBL_ConfigurationStatus
                        .Text = "Configuration selected but no changes made. If desired, you can now modify the data for this configuration."
                        .BackColor = Color.Black
                        .ForeColor = Color.White
                    End With
                    With BTN_Accept
                        .Enabled = False
                    End With
                ' While a configuration is being edited, Accept stays disabled until the curve fit
                ' finishes, and the red background marks the unfinished state.
                Case ConfigStatus.statusEditing
                    With LBL_ConfigurationStatus
                        .Text = "Editing configuration. Curve fit not completed yet."
                        .BackColor = Color.Red
                        .ForeColor = Color.White
                    End With
                    With BTN_Accept
                        .Enabled = False
                    End With
                ' Only these two statuses enable Accept, so data can be kept only after a curve
                ' fit or other data entry has been completed.
                Case ConfigStatus.statusCurveDone, ConfigStatus.statusOtherData
                    With LBL_ConfigurationStatus
                        .Text = "Configuration completed but not yet updated. Click the 'Update Configuration Now' button to keep this data."
                        .BackColor = Color.Yellow
                        .ForeColor = Color.Black
                    End With
                    With BTN_Accept
                        .Enabled = True
                    End With
            End Select
        End Set
    End Property

    Private Property ItemSelectedToFitCurve(ByVal ParameterIndex As Integer) As Boolean
        Get
            Dim Index As Integer
            With LST_CurveFitComponents
                ' GetCurveFitIndexForType can return a negative value, and the getter reports any
                ' such parameter as unchecked instead of reading the list.
                Index = GetCurveFitIndexForType(ParameterIndex)
                If Index >= 0 Then Return .GetItemChecked(Index) Else Return False
            End With
        End Get
        Set(ByVal Value As Boolean)
            ' UPDATE CHECKED LIST BOX SELECTION
            If GetCurveFitIndexForType(ParameterIndex) = -3 Then
                ' A parameter whose GetCurveFitIndexForType value is -3 is written to checklist
                ' row 1. Any other value is used directly as the row index.
                LST_CurveFitComponents.SetItemChecked(1, Value)
            Else
                LST_CurveFitComponents.SetItemChecked(GetCurveFitIndexForType(ParameterIndex), Value)
            End If
        End Set
    End Property
#End Region

End Class
