' A user control that edits a gas model's environmental properties: ambient pressure,
' gravitational or rotational acceleration, standard-condition pressure and temperature, and the
' laminar and turbulent transition Reynolds numbers. New copies the caller's data into a working
' copy, and Load fills the unit combos and then the text boxes from that copy. The owner calls
' DataOnCloseOK to validate and TransferSystemData to write the boxes back into the working copy.
' A reference to the caller's object is kept so the "same as parent" menu can copy it again and
' reload the boxes.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms


Partial Friend Class AS_EnvironmentalProperties_GasUC
    Inherits System.Windows.Forms.UserControl

    Private SaveSystemData As ComponentData.SystemProperties
    Private CloseFormFlag As Boolean
    Private Loaded As Boolean
    Private LoadFlag As Boolean ' indicates that the form is being loaded.
    Private TempNumChempakFluids As Integer
    Private CPFluidName() As String
    Private CPFluidNameAlias() As String
    Private NumFluidAlias As Integer 'Number of alias's for the current Chempak Fluid
    Private DemoChempakFluids() As String 'array holding the Chempak fluid names (for demo purposes ONLY)
    Private FluidFlag As Integer 'flag used to tell whether or not to continue typing
    Private LastDatabaseChoice As Integer

    Private mvarFormUsageType As Integer
    Private Enum formusageEnum
        formusageSystemProperties = 1
        formusagePipeProperties = 2
    End Enum
    Private TempMaxTemperature As Single
    Private TempMinTemperature As Single

    Public Cancelled As Boolean

    ''' <summary>
    ''' Disposes the child controls through CommonControls when this control is disposed, and
    ''' ignores any exception so disposal does not raise.
    ''' </summary>
    Private Sub FrmClosing(sender As Object, e As EventArgs) Handles Me.Disposed
        Try
            CommonControls.DisposeControls(Me)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Working copy that the controls read from and write to. The object passed to New is only
    ''' copied from, never written, so edits live here until the owner reads this field.
    ''' </summary>
    Friend EnvironmentalPropData As AnalysisSetup.EnvironmentalPropertiesData
    ''' <summary>
    ''' Caller's original object, kept only so cmData_ItemClicked can copy it again into the working
    ''' copy.
    ''' </summary>
    Private SourceEnvironmentalPropData As AnalysisSetup.EnvironmentalPropertiesData
    ''' <summary>
    ''' Copies every section of the incoming data into a fresh object. When GetAppNumber returns 20,
    ''' the environment frame is hidden, the standard-conditions frame moves up into its place, and
    ''' the transition frame sits 10 pixels below it.
    ''' </summary>
    Friend Sub New(EnvironmentalPropDataIn As AnalysisSetup.EnvironmentalPropertiesData)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        LoadFlag = True
        InitializeComponent()
        EnvironmentalPropData = New CodeBase.AnalysisSetup.EnvironmentalPropertiesData
        EnvironmentalPropData.CopyMeFrom(EnvironmentalPropDataIn, AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP)
        SourceEnvironmentalPropData = EnvironmentalPropDataIn
        Dim AppName As String = ""
        Dim AppNumber As Integer = GetAppNumber(AppName)
        If AppNumber = 20 Then
            FRM_Environment.Visible = False
            FRM_StandardConditions.Top = FRM_Environment.Top
            FRM_Transition.Top = FRM_StandardConditions.Bottom + 10
        End If
        LoadFlag = False
    End Sub

    ''' <summary>
    ''' With EXE_Mode set, an error raised inside TransferEnvironmentalProperties ends that call
    ''' early and execution resumes here, so True is returned either way. Without EXE_Mode the error
    ''' reaches the caller.
    ''' </summary>
    Friend Function TransferSystemData() As Boolean

        If EXE_Mode Then
            On Error Resume Next
        End If

        TransferEnvironmentalProperties()

        Return True

    End Function
    ''' <summary>
    ''' Converts each box with CSng into the working copy. An empty ambient pressure box sets units
    ''' to "None" and PAmbientPSIA to 14.7, leaving AmbientPressure unchanged. Empty STP boxes
    ''' likewise set their units to "None" and keep the old value.
    ''' </summary>
    Friend Sub TransferEnvironmentalProperties()
        With EnvironmentalPropData.fp
            If Not String.IsNullOrEmpty(TXT_AtmosphericPressure.Text) Then
                .AmbientPressure = CSingle(TXT_AtmosphericPressure.Text)
                .AmbientPressureUnits = CMB_AtmosphericPressureUnits.Text
                ' Stores a psia copy of the entered pressure alongside the value in the units the
                ' user picked.
                .PAmbientPSIA = ConvertPressure(.AmbientPressure, .AmbientPressureUnits, "psia", -1)
            Else
                .AmbientPressureUnits = "None"
                .PAmbientPSIA = 14.7
            End If
            ' If neither option is checked, AccelerationSource keeps the value it was loaded with.
            If OPT_AccerelerationType_Gravitational.Checked = True Then
                .AccelerationSource = 0
            ElseIf OPT_AccerelerationType_Rotational.Checked = True Then
                .AccelerationSource = 1
            End If

            If Not String.IsNullOrEmpty(TXT_Gravity.Text) Then .Gravity = CSingle(TXT_Gravity.Text) Else .Gravity = 0
            If Not String.IsNullOrEmpty(TXT_STPPressure.Text) Then
                .STPPressure = CSingle(TXT_STPPressure.Text)
                .STPPressureUnits = CMB_STPPressureUnits.Text
            Else
                .STPPressureUnits = "None"
            End If
            If Not String.IsNullOrEmpty(TXT_STPTemperature.Text) Then
                .STPTemperature = CSingle(TXT_STPTemperature.Text)
                .STPTemperatureUnits = CMB_STPTemperatureUnits.Text
            Else
                .STPTemperatureUnits = "None"
            End If
            ' These two have no empty-text branch, unlike the fields above, so CSng raises on an
            ' empty box.
            .ReTransLam = CSingle(TXT_Laminar.Text)
            .ReTransTurb = CSingle(TXT_Turbulent.Text)
        End With

    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Help.Click
        HelpSource.AFTHelp(HelpSource.HelpEnum.System_Properties).OpenHelpFile()
    End Sub

    ''' <summary>
    ''' Each check is handed the shared ErrorFlag. CloseFormFlag is set before the checks and tested
    ''' after them, so anything that clears it during them also makes the result False.
    ''' </summary>
    Friend Function DataOnCloseOK() As Boolean
        If EXE_Mode Then
            On Error Resume Next
        End If
        DataOnCloseOK = True
        CloseFormFlag = True
        Dim ErrorFlag As Boolean = False
        CheckSpecWinPressure(TXT_AtmosphericPressure, CMB_AtmosphericPressureUnits, "Atmospheric Pressure", ErrorFlag, True)
        CheckSpecWinPressure(TXT_STPPressure, CMB_STPPressureUnits, "Pressure", ErrorFlag, True)
        CheckSpecWinTemperature(TXT_STPTemperature, CMB_STPTemperatureUnits, ErrorFlag)

        ' The laminar upper bound is the turbulent value, inclusive. For example, with turbulent
        ' 4000, a laminar value of 2300 passes and 5000 fails. CSng of the turbulent text is
        ' evaluated before the call, so non-numeric text raises there.
        CheckParameterMagnitude(TXT_Laminar, "Laminar Reynolds Number", 0, magnitudeValueTypeEnum.valueInclusive, CSingle(TXT_Turbulent.Text), magnitudeValueTypeEnum.valueInclusive, ErrorFlag, False)
        ' Turbulent only has a lower bound of 0; the upper value 1 is ignored because its type is
        ' valueNotUsed.
        CheckParameterMagnitude(TXT_Turbulent, "Turbulent Reynolds Number", 0, magnitudeValueTypeEnum.valueInclusive, 1, magnitudeValueTypeEnum.valueNotUsed, ErrorFlag, False)

        If Not CloseFormFlag Then ErrorFlag = True
        If ErrorFlag Then DataOnCloseOK = False

        Return DataOnCloseOK

    End Function
    ''' <summary>
    ''' Opens the menu directly under the clicked button by offsetting it by the button's height.
    ''' </summary>
    Private Sub BTN_SameAsParent_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_SameAsParent.Click
        cmData.Show(eventSender, 0, CType(eventSender, Button).Height)
    End Sub
    ''' <summary>
    ''' The control stays hidden while it is filled. Units must be loaded first, because
    ''' Load_EnvironmentalProperties selects the stored units in those combos.
    ''' </summary>
    Private Sub SystemPropertiesForm_Arrow_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        If EXE_Mode Then
            On Error Resume Next
        End If

        Me.Visible = False
        SetFonts(Me)

        SetFormStyles(Me, formtypeEnum.formtypeData)

        LoadUnits()
        Load_EnvironmentalProperties()
        ' Scenario number 1 disables copying from a parent.
        If ComponentData.ScenarioMgr.CurrentNumber = 1 Then
            BTN_SameAsParent.Enabled = False
        End If

        Me.Visible = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' For each quantity the stored units are selected in the combo. If that selection succeeds,
    ''' the stored number is shown as is.
    ''' </summary>
    Private Sub Load_EnvironmentalProperties()
        If EXE_Mode Then
            On Error Resume Next
        End If
        LoadFlag = True
        With EnvironmentalPropData.fp
            If Change_ComboBox_ListIndex(CMB_AtmosphericPressureUnits, .AmbientPressureUnits.Trim, False, False, False) Then
                TXT_AtmosphericPressure.Text = CStr(.AmbientPressure)
            End If

            TXT_Gravity.Text = CStr(.Gravity)

            Select Case .AccelerationSource
                Case 0
                    OPT_AccerelerationType_Gravitational.Checked = True
                Case 1
                    OPT_AccerelerationType_Rotational.Checked = True
            End Select

            If Change_ComboBox_ListIndex(CMB_STPPressureUnits, .STPPressureUnits.Trim, False, False, False) Then
                TXT_STPPressure.Text = CStr(.STPPressure)
            ElseIf UnitsExist(CMB_STPPressureUnits.Text) And UnitsExist(.STPPressureUnits) Then
                TXT_STPPressure.Text = CStr(ConvertPressure(.STPPressure, .STPPressureUnits, CMB_STPPressureUnits.Text, -1))
            End If
            If Change_ComboBox_ListIndex(CMB_STPTemperatureUnits, .STPTemperatureUnits.Trim, False, False, False) Then
                TXT_STPTemperature.Text = CStr(.STPTemperature)
            ElseIf UnitsExist(CMB_STPTemperatureUnits.Text) And UnitsExist(.STPTemperatureUnits) Then
                TXT_STPTemperature.Text = CStr(ConvertTemperature(.STPTemperature, .STPTemperatureUnits, CMB_STPTemperatureUnits.Text))
            End If
            TXT_Laminar.Text = CStr(.ReTransLam)
            TXT_Turbulent.Text = CStr(.ReTransTurb)

        End With
        LoadFlag = False
    End Sub

    Private Sub LoadUnits()
        Load_PressureAbsolute_Units(CMB_AtmosphericPressureUnits)
        Load_PressureAbsolute_Units(CMB_STPPressureUnits)
        Load_Temperature_Units(CMB_STPTemperatureUnits)
    End Sub

    ''' <summary>
    ''' The label tells the user what TXT_Gravity holds: g's here, rpm for the rotational option.
    ''' The option itself is saved as AccelerationSource 0 or 1.
    ''' </summary>
    Private Sub OPT_AccerelerationType_Gravitational_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AccerelerationType_Gravitational.CheckedChanged
        LBL_Gravity.Text = "&Gravitational Acceleration (g's):"
        LBL_AccelerationComment.Text = "With the gravitational acceleration option, all junction elevations are vertical with respect to the direction of the gravity force."
    End Sub
    Private Sub OPT_AccerelerationType_Rotational_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AccerelerationType_Rotational.CheckedChanged
        LBL_Gravity.Text = "&Rotation Rate (rpm):"
        LBL_AccelerationComment.Text = "With the rotational option, all junction elevations are the radial distance with respect to the rotation centerline, and gravity effects are ignored."
    End Sub
    ''' <summary>
    ''' Each menu item passes a different argument to SetSysPropsSameAsParent_Arrow: 1 for fluid
    ''' data, 3 for system data, 0 for all data. The caller's object is then copied again and the
    ''' boxes reloaded, so the display matches it.
    ''' </summary>
    Private Sub cmData_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles cmData.ItemClicked
        Me.Cursor = Cursors.WaitCursor

        Select Case e.ClickedItem.Name
            Case mFluidData.Name
                ComponentData.ScenarioMgr.Scenario(ComponentData.ScenarioMgr.CurrentNumber).SetSysPropsSameAsParent_Arrow(1)
            Case mSystemData.Name
                ComponentData.ScenarioMgr.Scenario(ComponentData.ScenarioMgr.CurrentNumber).SetSysPropsSameAsParent_Arrow(3)
            Case mAllData.Name
                ComponentData.ScenarioMgr.Scenario(ComponentData.ScenarioMgr.CurrentNumber).SetSysPropsSameAsParent_Arrow(0)
        End Select
        EnvironmentalPropData.CopyMeFrom(SourceEnvironmentalPropData, AnalysisSetup.Section.ALL_SECTIONS_IN_GROUP)
        Load_EnvironmentalProperties()

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' One handler serves all six boxes and rechecks every box each time, so a change in one box,
    ''' such as turbulent, also updates the icon of a dependent box, such as laminar.
    ''' </summary>
    Private Sub TXT_AtmosphericPressure_TextChanged(sender As Object, e As EventArgs) Handles TXT_AtmosphericPressure.TextChanged, TXT_Gravity.TextChanged, TXT_STPTemperature.TextChanged, TXT_STPPressure.TextChanged, TXT_Turbulent.TextChanged, TXT_Laminar.TextChanged
        If Not ValueOK(TXT_AtmosphericPressure.Text, 0, True, Single.MaxValue, True, CommonNumbers.ValidationDataType.Float) Then
            ShowControlUndefinedIcon(TXT_AtmosphericPressure, ArrowDirection.Right, Nothing, "")
        Else
            HideControlUndefinedIcon(TXT_AtmosphericPressure)
        End If
        If Not ValueOK(TXT_Gravity.Text, 0, False, Single.MaxValue, True, CommonNumbers.ValidationDataType.Float) Then
            ShowControlUndefinedIcon(TXT_Gravity, ArrowDirection.Right, Nothing, "")
        Else
            HideControlUndefinedIcon(TXT_Gravity)
        End If
        If Not ValueOK(TXT_STPTemperature.Text, Single.MinValue, True, Single.MaxValue, True, CommonNumbers.ValidationDataType.Float) Then
            ShowControlUndefinedIcon(TXT_STPTemperature, ArrowDirection.Right, Nothing, "")
        Else
            HideControlUndefinedIcon(TXT_STPTemperature)
        End If
        If Not ValueOK(TXT_STPPressure.Text, Single.MinValue, True, Single.MaxValue, True, CommonNumbers.ValidationDataType.Float) Then
            ShowControlUndefinedIcon(TXT_STPPressure, ArrowDirection.Right, Nothing, "")
        Else
            HideControlUndefinedIcon(TXT_STPPressure)
        End If
        ' A valid turbulent entry becomes the upper limit for laminar. If turbulent is invalid,
        ' for example "abc", its icon is shown and laminar is checked only against
        ' Integer.MaxValue.
        If ValueOK(TXT_Turbulent.Text, 0, False, Integer.MaxValue, True, CommonNumbers.ValidationDataType.Int) Then
            If Not ValueOK(TXT_Laminar.Text, 0, False, TXT_Turbulent.Text, False, CommonNumbers.ValidationDataType.Int) Then
                ShowControlUndefinedIcon(TXT_Laminar, ArrowDirection.Right, Nothing, "")
            Else
                HideControlUndefinedIcon(TXT_Laminar)
            End If

            HideControlUndefinedIcon(TXT_Turbulent)
        Else
            If Not ValueOK(TXT_Laminar.Text, 0, False, Integer.MaxValue, True, CommonNumbers.ValidationDataType.Int) Then
                ShowControlUndefinedIcon(TXT_Laminar, ArrowDirection.Right, Nothing, "")
            Else
                HideControlUndefinedIcon(TXT_Laminar)
            End If

            ShowControlUndefinedIcon(TXT_Turbulent, ArrowDirection.Right, Nothing, "")

        End If
    End Sub

End Class
