' Provides the specification window for a separator junction. Editing happens on a temporary
' junction object, FormJctObj. SetupFormBeforeLoad builds that object, lays out the tabs and
' builds the species grid from the project fluids. New_JctLoad then copies the real junction
' (JctObj(CurrentJctIndex)) into FormJctObj, and Load_SeparatorJctData pushes its values into the
' controls. On OK or Jump, UnloadJctData validates the controls, moves their values back into
' FormJctObj through Transfer_SeparatorJct_Data and copies the result into the global junction.
' LoadFlag is shared state that mutes change handlers while controls are filled by code. JctObj(0)
' serves as a scratch slot for "same as" and cost editing. Option Compare Text makes string
' comparisons here, including species name matching, case-insensitive.
Option Compare Text
#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Command
Imports System.Math
#End Region

Partial Friend Class SeparatorJctForm
    Implements JUNCTION.iCommonJunctionForm

	''' <summary>
	''' Backing field for FormUsage. Its setter also hides the status tab when the window is used
	''' for global edit.
	''' </summary>
	Dim mvarFormUsage As GlobalMod.specwinUsageEnum   'local copy

    ''' <summary>
    ''' Working copy of the junction being edited. Controls read from and write to this object, and
    ''' it reaches JctObj only when UnloadJctData succeeds.
    ''' </summary>
    Public FormJctObj As CodeBase.CJctCommon
    ''' <summary>
    ''' Snapshot of the custom junction type data, taken when custom data is loaded.
    ''' Transfer_SeparatorJct_Data compares the current data against it to decide whether the
    ''' junction still matches its custom type.
    ''' </summary>
    Dim OriginalCustomData As String
    Dim GridWidth(4) As Single
    Dim GridLeft(4) As Single
    ''' <summary>
    ''' Set while controls are being filled by code. The combo change handlers and
    ''' ToggleHighlightTwice return early while it is set, so loading does not trigger copying or
    ''' reloading.
    ''' </summary>
    Dim LoadFlag As Boolean
    ''' <summary>
    ''' DataOnCloseOK sets this True before validating and treats it still being False afterward as
    ''' a user error. New_JctLoad resets it to False.
    ''' </summary>
    Dim CloseFormFlag As Boolean    'Flag to signal that the form (entire window) is closing (not just a tab)
    Dim RowOnFocus, ColOnFocus As Short
    ''' <summary>
    ''' Held as a Short: Not flips it between 0 and -1, the VB value of True, so the code tests it
    ''' against -1.
    ''' </summary>
    Dim HighlightOn As Short 'True = blink, False = no blink
    Dim Popup As Short
    Dim GridLeftShow As Single
    Public AFTComboBoxesInitialized As Boolean = False
    Public AFTListBoxesInitialized As Boolean = False
    Dim FillGrid As Short
    ''' <summary>
    ''' Count of distinct pure species found by SetupChempakSpecies. It also sets the number of data
    ''' rows in GRD_Species.
    ''' </summary>
    Dim NumPureFluidsLocal As Short
    ''' <summary>
    ''' Parallel 1-based arrays of species names and IR values; element 0 is never filled. Both are
    ''' grown together with ReDim Preserve.
    ''' </summary>
    Dim PureFluidNamesLocal() As String
    Dim PureFluidIRLocal() As Short

    Public Cancelled As Boolean
    ''' <summary>
    ''' Target of a requested jump. F5 or the find dialog sets it, and zero means no jump is
    ''' pending. BTN_Jump_Click clears it after acting on it.
    ''' </summary>
    Public JumpToJctIndex As Short
    Public JumpToPipeIndex As Short
    Public CurrentJctIndex As Short
    ''' <summary>
    ''' Text shown in grid column 2 and compared on load, edit and transfer. An "All Available" row
    ''' is stored with flowrate -1; a "Specified" row is stored with the amount typed in column 3.
    ''' </summary>
    Const ALL_FLOW As String = "All Available"
    Const SPECIFIED_FLOW As String = "Specified"
    Dim PipeTagOrder() As Short   'Used to reorganize pipe index order for command button jump

    Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            ' These interface properties hand the form's own controls to shared junction routines
            ' such as LoadCommonJctData and XferCommonJctData, which receive the form itself.
            cCMB_CustomList = Me.CMB_CustomList
        End Get
    End Property

    Public ReadOnly Property cCMB_Name() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = Me.CMB_Name
        End Get
    End Property

    Public Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            cCurrentJctIndex = CurrentJctIndex
        End Get
        Set(ByVal Value As Integer)
            CurrentJctIndex = Value
        End Set
    End Property
    Public Property cFormUsage() As GlobalMod.specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = Me.FormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property

    Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            ' The getter always returns an empty string, and the setter discards the value it is
            ' given.
            cRawDataFileName = ""
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            cTXT_JctNumber = Me.TXT_JctNumber
        End Get
    End Property

    ' ****** New Junc Form ***********
    Public ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            cCHK_DefaultIconSize = Me.CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            cCHK_DisplayName = Me.CHK_DisplayName
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayNumber() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            cCHK_DisplayNumber = Me.CHK_DisplayNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            ' Returns a new CheckBox that is not on the form. Each call yields a different
            ' instance, so nothing set through it shows on this window or is seen by the next
            ' call. The other getters below that construct a control behave the same way.
            cCHK_ElevationSame = New System.Windows.Forms.CheckBox
        End Get
    End Property

    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            cCMB_ElevationUnits = Me.CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            cCMB_IconSize = Me.CMB_IconSize
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            cCMB_InitialPressureUnits = CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
        End Get
    End Property
    ''' <summary>
    ''' This property is not part of the interface; it exposes the working junction object directly.
    ''' </summary>
    Public ReadOnly Property cFormJCTObj() As CJctCommon
        Get
            cFormJCTObj = FormJctObj
        End Get
    End Property
    Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            cFRM_Icon = FRM_Icon
        End Get
    End Property
    Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            cIMG_Icon = IMG_Icon
        End Get
    End Property

    Public ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            cLBL_IconSize = LBL_IconSize
        End Get
    End Property

    Public ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            cLBL_InitialTemperature = Me.LBL_InitialTemperature
        End Get
    End Property
    Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            cTab_Specs = New C1DockingTabPage
        End Get
    End Property
    Public ReadOnly Property cTXT_DesignFactorJct() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            cTXT_DesignFactorJct = New System.Windows.Forms.TextBox
        End Get
    End Property

    Public ReadOnly Property cTXT_Elevation() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            cTXT_Elevation = Me.TXT_Elevation
        End Get
    End Property

    Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            cTXT_ElevationOut = New System.Windows.Forms.TextBox
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialPressure() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            cTXT_InitialPressure = Me.TXT_InitialPressure
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialTemperature() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            cTXT_InitialTemperature = TXT_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            cTXT_Notes = Me.TXT_Notes
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            cOPT_InitialPressureHead = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            cOPT_ApplyTransientIgnore = New System.Windows.Forms.RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            cOPT_ApplyTransientNone = New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            cOPT_ApplyTransientInfinitePipe = New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            cOPT_SpecialCondition_None = Me.OPT_SpecialCondition_None
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            cOPT_SpecialCondition_Alt1 = New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            ' The interface's second alternative condition maps to the no-separation option
            ' button, while the first alternative gets a new, unattached button.
            cOPT_SpecialCondition_Alt2 = Me.OPT_SpecialCondition_NoSeparation
        End Get
    End Property

    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            cCMB_BaseAreaType = New AFTComboBox
        End Get
    End Property
    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = New System.Windows.Forms.TextBox
        End Get
    End Property
    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = New AFTComboBox
        End Get
    End Property
    Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = New System.Windows.Forms.TextBox
        End Get
    End Property


    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
    End Property
    ''' <summary>
    ''' Only the downstream label property implements the interface member; the upstream one above
    ''' is a plain property.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = LBL_ConnectedPipe_Downstream
        End Get
    End Property

    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            cBTN_Constants = New System.Windows.Forms.Button
        End Get
    End Property

    Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            cTXT_Loss = New System.Windows.Forms.TextBox
        End Get
    End Property

    Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            cLBL_Loss = New System.Windows.Forms.Label
        End Get
    End Property


    ''' <summary>
    ''' Only the global-edit value changes the form here. Any other value leaves the status tab's
    ''' visibility as it was.
    ''' </summary>
    Public Property FormUsage() As GlobalMod.specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal value As GlobalMod.specwinUsageEnum)
            mvarFormUsage = value

            If mvarFormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property


    Private Sub LoadSeparatorPipeCombo()

    End Sub


    ''' <summary>
    ''' Builds a de-duplicated list of pure species from every project fluid. A pure fluid adds its
    ''' own name. A mixture adds each component whose fraction is zero or more. A name already in
    ''' the list is skipped, with no regard to case under Option Compare Text. Example: project
    ''' fluids "Water" (pure) and a mixture of water 0.3 and air 0.7 give NumPureFluidsLocal = 2,
    ''' with names(1) = "Water" and names(2) = the air component.
    ''' </summary>
    Private Sub SetupChempakSpecies()

        Dim MultiFluid As CFluid
        Dim NumFluids As Short
        Dim SameSpeciesFlag As Boolean
        Dim SpeciesCounter, ii As Short

        ' When EXE_Mode is set, a runtime error in this routine moves on to the next statement;
        ' otherwise the error propagates to the caller.
        If EXE_Mode Then On Error Resume Next

        ' Only the count is reset. The arrays keep their old contents, but each slot is rewritten
        ' as the count climbs back past it.
        NumPureFluidsLocal = 0

        For SpeciesCounter = 1 To SystemData.NumberOfProjectFluids
            MultiFluid = SystemData.ProjectFluid(SpeciesCounter)

            If MultiFluid.CPNumFluidsInMixture = 0 Then
                'fitting in the pipe is a pure fluid
                SameSpeciesFlag = False
                For ii = 1 To NumPureFluidsLocal
                    If PureFluidNamesLocal(ii) = MultiFluid.FluidName Then
                        SameSpeciesFlag = True
                        Exit For
                    End If
                Next
                If Not SameSpeciesFlag Then
                    NumPureFluidsLocal = NumPureFluidsLocal + 1
                    ReDim Preserve PureFluidNamesLocal(NumPureFluidsLocal)
                    ReDim Preserve PureFluidIRLocal(NumPureFluidsLocal)
                    PureFluidNamesLocal(NumPureFluidsLocal) = MultiFluid.FluidName
                    PureFluidIRLocal(NumPureFluidsLocal) = MultiFluid.CPFluidIR
                End If
            Else
                'fitting in the pipe is a mixture of pure fluids
                For ii = 0 To MultiFluid.CPNumFluidsInMixture - 1
                    If (MultiFluid.CPMixture(ii).MixtureFraction >= 0) Then
                        'Only put in the pure component if its fraction is not negative
                        SameSpeciesFlag = False
                        For NumFluids = 1 To NumPureFluidsLocal
                            If PureFluidNamesLocal(NumFluids) = MultiFluid.CPMixture(ii).Fluidname Then
                                SameSpeciesFlag = True
                                Exit For
                            End If
                        Next
                        If Not SameSpeciesFlag Then
                            NumPureFluidsLocal = NumPureFluidsLocal + 1
                            ReDim Preserve PureFluidNamesLocal(NumPureFluidsLocal)
                            ReDim Preserve PureFluidIRLocal(NumPureFluidsLocal)
                            PureFluidNamesLocal(NumPureFluidsLocal) = MultiFluid.CPMixture(ii).Fluidname
                            PureFluidIRLocal(NumPureFluidsLocal) = MultiFluid.CPMixture(ii).FluidIR
                        End If
                    End If
                Next
            End If
            MultiFluid = Nothing
        Next

    End Sub

    ''' <summary>
    ''' Lays out GRD_Species with a header row and one row per pure species. Column 0 is the
    ''' separate check box, column 1 the species name, column 2 the flow type and column 3 the
    ''' amount. The grid is hidden, and the user warned, when the fluid database source is not 2 or
    ''' no species are found. Transfer_SeparatorJct_Data then leaves the stored species alone.
    ''' </summary>
    Private Sub SetupSpeciesGrid()

        Dim SpeciesCounter As Short

        If EXE_Mode Then On Error Resume Next

        If SystemData.DatabaseSource <> 2 Then
            GRD_Species.Visible = False
            VB.Beep()
            VB.MsgBox("This junction requires Chempak fluids to be used in the model.", MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            Exit Sub
        End If

        SetupChempakSpecies()

        If NumPureFluidsLocal = 0 Then
            GRD_Species.Visible = False
            VB.Beep()
            VB.MsgBox("This junction requres at least one Chempak fluid to be used in the model.", MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            Exit Sub
        End If

        With GRD_Species
            .Cols = 4
            .ExtendLastCol = True
            ' The extra row is the header. Three species, for example, give Rows = 4, with data in
            ' rows 1 to 3.
            .Rows = NumPureFluidsLocal + 1
            'Set the title bar entries
            .Cell(CellPropertySettings.flexcpAlignment, 0, 0, 0, 3) = AlignmentSettings.flexAlignCenterBottom
            .TextMatrix(0, 0) = "Separate"
            ' Check boxes are placed in column 0 of the data rows only, centered and initially
            ' unchecked. Load_SeparatorJctData later checks the rows for species already stored on
            ' the junction.
            .Cell(CellPropertySettings.flexcpPictureAlignment, 1, 0, NumPureFluidsLocal, 0) = PictureAlignmentSettings.flexPicAlignCenterCenter
            .Cell(CellPropertySettings.flexcpChecked, 1, 0, NumPureFluidsLocal, 0) = CellCheckedSettings.flexUnchecked

            .TextMatrix(0, 1) = "Species"

            For SpeciesCounter = 1 To NumPureFluidsLocal
                .TextMatrix(SpeciesCounter, 1) = PureFluidNamesLocal(SpeciesCounter)
                ' Keeps the species' IR value with its row, alongside the name shown in column 1.
                .RowData(SpeciesCounter) = PureFluidIRLocal(SpeciesCounter)
                .TextMatrix(SpeciesCounter, 2) = ALL_FLOW  'Default value
                .TextMatrix(SpeciesCounter, 3) = ""
                ' A near-black amount cell marks it as unused while the row is "All Available".
                ' GRD_Species_AfterEdit uses the same RGB(1,1,1) value, and BeforeEdit blocks
                ' editing there.
                .Cell(CellPropertySettings.flexcpBackColor, SpeciesCounter, 3, SpeciesCounter, 3) = System.Drawing.Color.FromArgb(1, 1, 1)
            Next


            .TextMatrix(0, 2) = "Type"
            .TextMatrix(0, 3) = "Amount"

            ' These widths are a starting point for auto-sizing. SetupFormBeforeLoad later resizes
            ' the grid and sets column 2 again.
            .ColWidth(2) = 1300
            .ColWidth(1) = 1000

            .AutoSizeMode = AutoSizeSettings.flexAutoSizeColWidth
            .AutoSizeCols(5)

        End With

    End Sub

    ''' <summary>
    ''' Writes the selected cost option into the separator's OptimizeFlag. Option 0 becomes flag 0,
    ''' option 1 becomes 2 and option 2 becomes 3; Load_SeparatorJctData maps them back. For
    ''' example, choosing the report-only option stores 2. Any other result from GetOption leaves
    ''' the flag unchanged.
    ''' </summary>
    Private Sub TransferOptimizationData()

        Dim TempJunc As CodeBase.CJctSeparator

        If EXE_Mode Then On Error Resume Next

        TempJunc = FormJctObj.JSeparator()

        Select Case GetOption(Me.FRM_Optimize, -1)

            Case 0  'Do not include cost
                TempJunc.OptimizeFlag = 0
            Case 1
                TempJunc.OptimizeFlag = 2
            Case 2
                TempJunc.OptimizeFlag = 3
        End Select

        TempJunc = Nothing

    End Sub

    ''' <summary>
    ''' Replaces the working object with a fresh temporary junction of type code 26. The same code
    ''' is used when this form fills its custom and "same as" lists and resets JctObj(0).
    ''' </summary>
    Private Sub SetFormObj()

        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.InitializeJctType(26)
        FormJctObj.ThisIsATempObj = True

    End Sub

    ''' <summary>
    ''' Turns the window into a viewer. OK is hidden and Cancel becomes Close, so nothing goes
    ''' through UnloadJctData. Jump and both copy lists are disabled, and the read-only label takes
    ''' the OK button's place.
    ''' </summary>
    Private Sub SetupReadOnly()

        Dim tempControl As System.Windows.Forms.Label

        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        CMB_CustomList.Enabled = False
        LBL_CustomList.Enabled = False
        tempControl = LBL_ReadOnly
        tempControl.Left = BTN_OK.Left
        tempControl.Top = BTN_OK.Top
        tempControl.Visible = True
        tempControl = Nothing

    End Sub
    ''' <summary>
    ''' Applies a custom junction type to the working object. The custom object's data is set up
    ''' first. The current cost option is written into FormJctObj before SetInternalToCustomJct
    ''' copies the custom values over it. The type data snapshot is then taken, and the custom data
    ''' is unloaded again before the controls are refilled. LoadFlag is cleared at the end,
    ''' including when CMB_CustomList_SelectedIndexChanged set it.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Short)

        Dim CustomDataIndex As Short

        If EXE_Mode Then On Error Resume Next

        LoadFlag = True

        Call COMPDATA.CustomJctObj(CustomIndex).SetUpCustomData(CustomDataIndex, "")

        TransferOptimizationData()
        FormJctObj.SetInternalToCustomJct(COMPDATA.CustomJctObj(CustomIndex))

        ' Taken immediately after the custom values are applied, this string is the baseline that
        ' Transfer_SeparatorJct_Data compares against to tell whether the user has since changed
        ' anything.
        OriginalCustomData = FormJctObj.JSeparator().BuildJctTypeData(True)
        FormJctObj.CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName

        COMPDATA.CustomJctObj(CustomIndex).UnloadCustomData()

        Call Load_SeparatorJctData()

        LoadFlag = False

        ' Toggling twice leaves HighlightOn as it was but repaints the freshly loaded controls in
        ' the current highlight state. It has to run after LoadFlag is cleared, because
        ' ToggleHighlightTwice does nothing while loading.
        If HighlightOn = -1 Then ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' A negative coordinate in either argument centers the window, for example Left = -1.
    ''' Otherwise the twip values are converted to pixels, and BoundsSpecified limits SetBounds to X
    ''' and Y, so the zero width and height are ignored.
    ''' </summary>
    Sub PositionForm(ByRef FormPositionLeft As Single, ByRef FormPositionTop As Single)

        If FormPositionLeft < 0 Or FormPositionTop < 0 Then
            CenterForm(Me)
        Else
            Me.SetBounds(CInt(ConvertTwipsToPixelsX(FormPositionLeft)), CInt(ConvertTwipsToPixelsY(FormPositionTop)), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
        End If

    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        ' The form is hidden rather than closed, so the caller can still read Cancelled and the
        ' jump fields afterward.
        Cancelled = True
        Me.Hide()

    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click

        ChangeJctIcon(Me.IMG_Icon, Me.FormJctObj)

    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click

        Me.TXT_Notes.Text = ""

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

    End Sub


    ''' <summary>
    ''' Commits the current edits first; if validation or the user stops that, any pending jump is
    ''' dropped. With no preset target, the find dialog asks for one; a preset pipe or junction from
    ''' F5 is passed straight to it. If the target is another junction of the same type, this window
    ''' reloads in place. A different junction type or a pipe closes the window and leaves the
    ''' target in InputForm for the caller. Example: F5 from junction 4 to junction 7 of the same
    ''' type reloads the form for 7 without closing.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click

        Dim FindFrmObj As New FindFrm
        Dim RevertJctIndex As Short

        If EXE_Mode Then On Error Resume Next

        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub
        End If

        RevertJctIndex = CurrentJctIndex

        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            FindFrmObj.Show()
            FindFrmObj.ShowJump(Me)
        ElseIf JumpToPipeIndex > 0 Then
            FindFrmObj.JumpToPipeIndex = JumpToPipeIndex
            FindFrmObj.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            FindFrmObj.JumpToPipeIndex = 0
            FindFrmObj.JumpToJctIndex = JumpToJctIndex
        End If

        ' Cancelling or picking the same junction keeps the window open. The edits were already
        ' written by UnloadJctData, so Cancel is disabled here and New_JctLoad re-enables it on
        ' the next load.
        If FindFrmObj.Cancelled Or FindFrmObj.JumpToJctIndex = RevertJctIndex Then
            FindFrmObj.Close()
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
        ElseIf FindFrmObj.JumpToJctIndex > 0 Then
            ' Only a junction of the same type can reuse this separator form. The working object
            ' is rebuilt and the graphics selection moved before New_JctLoad reads the new
            ' junction.
            If JctObj(FindFrmObj.JumpToJctIndex).JctType = JctObj(RevertJctIndex).JctType Then
                SetFormObj()
                CurrentJctIndex = FindFrmObj.JumpToJctIndex
                My.Forms.InputForm.JumpToJctIndex = CurrentJctIndex
                FindFrmObj.Close()
                SelectObjectGraphics(CurrentJctIndex, False)
                New_JctLoad()
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                JumpToJctIndex = FindFrmObj.JumpToJctIndex
                JumpToPipeIndex = FindFrmObj.JumpToPipeIndex
                My.Forms.InputForm.JumpToJctIndex = JumpToJctIndex
                FindFrmObj.Close()
                Me.Close()
            End If
        Else
            JumpToJctIndex = FindFrmObj.JumpToJctIndex
            JumpToPipeIndex = FindFrmObj.JumpToPipeIndex
            ' On this branch the target is a pipe, so InputForm receives the pipe index rather
            ' than a junction index.
            My.Forms.InputForm.JumpToPipeIndex = JumpToPipeIndex  'this is the pipe index!
            FindFrmObj.Close()
            Me.Close()
        End If

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next

        ' A failed validation or a user cancel inside UnloadJctData keeps the window open with its
        ' edits intact.
        If Not UnloadJctData() Then Exit Sub

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Validates the controls, moves their values into FormJctObj and copies the result into
    ''' JctObj(CurrentJctIndex). It returns False without copying anything when DataOnCloseOK
    ''' reports an error, or when the user backs out in normal usage. The graphics are flagged for
    ''' redraw when a selected junction's icon size changed. Normal usage also runs the final spec
    ''' transfer for that junction.
    ''' </summary>
    Private Function UnloadJctData() As Boolean

        If EXE_Mode Then On Error Resume Next

        Dim UserCancelled As Boolean

        If Me.DataOnCloseOK = 0 Then
            UnloadJctData = False
            Exit Function
        End If

        If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal Then
            UserCancelled = False
            If UserCancelCheck(UserCancelled) Then
                UnloadJctData = False
                Exit Function
            End If
        End If

        Call Transfer_SeparatorJct_Data()

        ' The size is compared before the copy below, because CopyMeFrom overwrites the stored
        ' ImageSize.
        If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected Then GraphicsChange = True

        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)

        If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal Then DoFinalJctSpecXfer(CurrentJctIndex)

        With JctObj(CurrentJctIndex)
            ' When ElevationSpecified is 2, this junction's elevation and its units are saved in
            ' the parameter data as the last ones entered.
            If COMPDATA.ParameterData.ElevationSpecified = 2 Then
                COMPDATA.ParameterData.LastElevation = .Elevation
                COMPDATA.ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        UnloadJctData = True

    End Function

    Sub ShowCustomJctEdit(ByRef LocalParentForm As System.Windows.Forms.Form, ByRef CustomIndex As Short)

        If EXE_Mode Then On Error Resume Next

        ' Custom data is loaded before ShowDialog so the modal window opens already filled.
        LoadDataFromCustomObj(CustomIndex)
        Me.ShowDialog(LocalParentForm)

    End Sub


    ''' <summary>
    ''' Lets the cost manager edit the junction's cost data through JctObj(0). For a real junction,
    ''' slot 0 is rebuilt as a mode-9 copy of the working object. When CurrentJctIndex is 0, the
    ''' existing slot 0 is handed over as is. Afterward the same mode-9 copy brings the edited costs
    ''' back, and the cost list is refreshed.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click

        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        My.Forms.CostApplyMgrForm.SetupForm(objtypesEnum.objtypeJct, 0)

        Me.FormJctObj.CopyMeFrom(JctObj(0), 9)

        Call JUNCTION.FillJctCostInfo(LST_CostsInfo, FormJctObj)

    End Sub

    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged

        Dim CustomIndex As Short

        If EXE_Mode Then On Error Resume Next

        ' Nothing happens for the "(None)" entry or when the selection is cleared.
        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then
            Exit Sub
        End If


        ' The LoadFlag check stops the reload from re-entering this handler. LoadDataFromCustomObj
        ' clears the flag when it finishes.
        If LoadFlag Then Exit Sub  'this avoids inifinte recursive loops!!

        LoadFlag = True

        CustomIndex = CUSTOM.GetCustomCompIndex(CMB_CustomList.Text)

        ' GetCustomCompIndex returns 0 or less when the name is not in the custom list. The flag
        ' is reset here because LoadDataFromCustomObj will not run.
        If CustomIndex <= 0 Then
            MsgBox("Could not find specified custom junction type in user database.", MsgBoxStyle.Information, GlobalMod.AFTAppName)
            LoadFlag = False
            Exit Sub
        End If

        LoadDataFromCustomObj(CustomIndex)

    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged

        If EXE_Mode Then On Error Resume Next

        ' Ignored while controls are filled by code. A cleared selection (empty text) also
        ' returns, which includes the reset done in CMB_SameAs_Leave.
        If LoadFlag Then Exit Sub
        Dim OtherJctIndex, OtherJctTag As Short
        Dim JctString As String
        JctString = CMB_SameAs.Text
        If VB.Len(JctString) = 0 Then Exit Sub

        ' if the"Parent Junction Data"option has been selected then
        ' JumpToJctIndex contains the index to the parent parent pipe
        ' and OtherJctTag equals CurrentJctIndex.  This allows all
        ' the correct data for the group to be entered

        If JctString = "Parent Junction Data" And (CMB_SameAs.SelectedIndex = 0) Then
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue
            CopyOtherJct(OtherJctIndex, 0, True)
        Else
            ' For ordinary entries the list value is a JctObj index. Choosing the junction being
            ' edited does nothing.
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue
            OtherJctTag = JctObj(OtherJctIndex).Number
            If OtherJctIndex = CurrentJctIndex Then Exit Sub
            CopyOtherJct(OtherJctIndex, OtherJctTag, False)
        End If

        If HighlightOn = -1 Then ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Copies data from another junction, or from the scenario parent, into the working object. The
    ''' current control values are moved into JctObj(0). PipeSameAsForm is given the other
    ''' junction's index and tag and this form. Unless cancelled, slot 0's data is copied back into
    ''' FormJctObj with mode 5 and the controls are reloaded under LoadFlag. For a real junction,
    ''' slot 0 is released afterward on both the cancel and the success path.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Short, ByRef OtherJctTag As Short, ByRef CopyParentData As Boolean)

        If EXE_Mode Then On Error Resume Next

        If OtherJctIndex = 0 Then Exit Sub

        'exit if current index=0 and we are asked to copy parent data
        If CopyParentData And (CurrentJctIndex = 0) Then Exit Sub

        ' Slot 0 is rebuilt for a real junction, or when it is empty. In global edit with
        ' CurrentJctIndex 0, the existing slot is reused and then overwritten by the copy from the
        ' working object below.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(26)
        End If

        ' Controls are transferred first so that edits not yet saved are part of what the dialog
        ' sees in slot 0.
        Call Transfer_SeparatorJct_Data()

        JctObj(0).CopyMeFrom(Me.FormJctObj, 1)

        Dim PipeToSame As New PipeSameAsForm
        With PipeToSame
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData Then
                'get the type of parent to see if it is the same as this form
                .OtherJctType = FormJctObj.JctType

                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If

            If .Cancelled Then
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                My.Forms.PipeSameAsForm = Nothing
                Exit Sub
            End If

        End With
        PipeToSame = Nothing

        Me.FormJctObj.CopyMeFrom(JctObj(0), 5)

        LoadFlag = True
        Call Load_SeparatorJctData()
        LoadFlag = False

        If CurrentJctIndex > 0 Then JctObj(0) = Nothing

        If HighlightOn = -1 Then ToggleHighlightTwice()

    End Sub

    Private Sub CMB_SameAs_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.Leave
        ' Clearing the selection on leave means picking the same entry again still raises
        ' SelectedIndexChanged. The change event this causes sees empty text and returns.
        CMB_SameAs.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Returns -1 when the data may be saved and 0 when it may not. A blank junction number is
    ''' refilled from the stored one; otherwise ChkJctNum checks it. Every checked row set to
    ''' "Specified" has its amount copied into the hidden TXT_FlowCheck box so
    ''' CheckParameterMagnitude can check it against the 0.0 bounds given. A failed check sets
    ''' UserError. Rows left at "All Available" are not checked, because they carry no amount.
    ''' </summary>
    Private Function DataOnCloseOK() As Short

        Dim ii As Integer
        Dim UserError As Boolean

        'Function checks to ensure all required data is there and good

        If EXE_Mode Then On Error Resume Next
        DataOnCloseOK = -1
        CloseFormFlag = True
        UserError = False

        'check junction number
        If CurrentJctIndex > 0 Then
            If VB.Len(TXT_JctNumber.Text) = 0 Then
                TXT_JctNumber.Text = CStr(JctObj(CurrentJctIndex).Number)
            Else
                Call ChkJctNum(Me, UserError)
            End If
        End If

        With GRD_Species
            For ii = 1 To CInt(.Rows - 1)
                If CBool(.Cell(CellPropertySettings.flexcpChecked, ii, 0, ii, 0) = CellCheckedSettings.flexChecked And _
                    .TextMatrix(ii, 2) = SPECIFIED_FLOW) Then
                    TXT_FlowCheck.Text = .TextMatrix(ii, 3)
                    Call CheckParameterMagnitude(TXT_FlowCheck, "Specied Flow Rate for the Species", 0.0#, magnitudeValueTypeEnum.magnitudeCanBeGreaterThan, 0.0#, magnitudeValueTypeEnum.magnitudeCanBeEqualTo, UserError, False)
                End If
            Next ii
        End With

        ' A check that clears CloseFormFlag also fails the close, even when UserError is still
        ' False.
        If Not CloseFormFlag Then UserError = True
        If UserError = True Then
            DataOnCloseOK = 0
        End If

    End Function

    ''' <summary>
    ''' Moves the current control values into the working object before asking it to list its
    ''' undefined items. The status list therefore reflects edits not yet saved.
    ''' </summary>
    Private Sub UpdateStatusList()

        If EXE_Mode Then On Error Resume Next

        Call Transfer_SeparatorJct_Data()
        Call FormJctObj.ShowSpecWindowStatus(Me.LST_Undefined)

    End Sub

    Private Sub CMB_SeparatorPipe_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SeparatorPipe.SelectedIndexChanged

    End Sub

    Private Sub SeparatorJctForm_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick

        ' A double click on the form acts like pressing F2 and toggles highlighting.
        Call SeparatorJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))

    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged

        ' A checked default-size box disables the icon size controls. Unchecking enables them and
        ' selects the workspace's default junction icon size as a starting value.
        LBL_IconSize.Enabled = Not (CBoolean(CStr(CInt(CHK_DefaultIconSize.CheckState))))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)

    End Sub

    ''' <summary>
    ''' F2 flips HighlightOn between 0 and -1. When the result differs from the global highlight
    ''' setting, it calls the MDI highlight menu handler, then paints the elevation box and both
    ''' pipe labels. F5 computes the next junction with FindNextJct and runs the jump as if Jump had
    ''' been clicked. F1 runs the help handler.
    ''' </summary>
    Private Sub SeparatorJctForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Dim TextColor As System.Drawing.Color
        Dim BackColor As System.Drawing.Color

        'Use function keys to:
        ' F2 - toggle the highlight function (show/hide fixed value parameters)
        ' F5 - Jump to designated junction
        ' F1 - Help
        If KeyCode = System.Windows.Forms.Keys.F2 Then
            HighlightOn = Not HighlightOn
            If HighlightOn <> COMPDATA.ParameterData.Highlight Then FORMMDI.MNU_OptionsHighlight(True)

            If HighlightOn = -1 Then
                TextColor = GetHighlightColor()
                BackColor = TextColor
            Else
                TextColor = System.Drawing.SystemColors.Window
                BackColor = System.Drawing.SystemColors.Control
            End If

            Me.TXT_Elevation.BackColor = TextColor
            Me.LBL_ConnectedPipe_Upstream.BackColor = BackColor
            Me.LBL_ConnectedPipe_Downstream.BackColor = BackColor

        ElseIf KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 Then
            'as long as there is more than 1 junction
            Select Case eventArgs.Modifiers
                Case System.Windows.Forms.Keys.Control
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                Case System.Windows.Forms.Keys.Shift
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                Case System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                Case Else
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
            End Select

            Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())

            KeyCode = False
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = False
        End If

    End Sub

    Private Sub SeparatorJctForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The Load event only sets fonts. The rest of the setup is done by SetupFormBeforeLoad.
        SetFonts(Me)

    End Sub


    ''' <summary>
    ''' In full cost mode, the optimization tab is relabelled as a cost report with two choices: the
    ''' third option is hidden and the frame shrinks by 20. In any other cost mode, the tab is
    ''' hidden. The cost list and its button are then moved so the button sits 6 units below a
    ''' 212-high list.
    ''' </summary>
    Private Sub ArrangeForm()

        Call SetFormStyles(Me, 0)


        'Adjust Text in form to tell user that the value is cost related
        If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
            Me.TAB_Optimization.Text = "Cost"
            OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
            OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
            OPT_IncludeCost_All.Visible = False

            FRM_Optimize.Height = FRM_Optimize.Height - 20
            FRM_Optimize.Text = "Cost Report"

        Else
            TAB_Optimization.TabVisible = False
        End If


        LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
        LST_CostsInfo.Top = LST_CostsInfo.Top + 8
        LST_CostsInfo.Height = 212
        BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6


    End Sub

    ''' <summary>
    ''' Prepares the whole window and must run before it is shown. The jump and cancel state is
    ''' reset, a new working object created, usage set to normal, and the tabs arranged. The species
    ''' grid is built before New_JctLoad because Load_SeparatorJctData matches stored species
    ''' against the rows already in GRD_Species. Grid sizing runs last, after data has filled the
    ''' cells.
    ''' </summary>
    Public Sub SetupFormBeforeLoad()

        NumPureFluidsLocal = 0 'Initialize variables

        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0

        If Not AFTListBoxesInitialized Then
            Me.ForeColor = System.Drawing.SystemColors.WindowText
        End If

        SetFormObj()

        Me.FormUsage = specwinUsageEnum.specwinUsageNormal

        SetTabIconImages()

        Me.TAB_Specs.ImageList = GlobalMod.TabIcons

        Call ArrangeForm()

        Call SetupSpeciesGrid()

        Call New_JctLoad()

        SizeGridGeneric(GRD_Species, 10, 0, False, False)
        ' Column 2 is set again after SizeGridGeneric, so this value overrides whatever that call
        ' chose for it.
        GRD_Species.ColWidth(2) = 100

        Me.TAB_Specs.SelectedTab = TAB_SeparatorModel

    End Sub

    ''' <summary>
    ''' Fills every control from FormJctObj. For each species stored on the junction, the grid row
    ''' with the same name is found and checked. A flowrate above zero switches the row to
    ''' "Specified" and shows the amount. A stored -1 leaves the default "All Available". Species
    ''' that match no grid row are counted, and the user is warned once. Example: stored Air = 2.5
    ''' checks the Air row and shows "Specified" and "2.5".
    ''' </summary>
    Private Sub Load_SeparatorJctData()

        Dim ii, jj, KeepIndex, MissingIndex As Short
        Dim UnitsFound As Boolean

        If EXE_Mode Then On Error Resume Next

        Call SetupJctName(Me)

        'To ensure that custom junction data is treated correctly,
        'the original can be saved. Then if the original gets
        'checked against the custom junctions, then nothing would
        'appear changed, even if the user had made a change
        OriginalCustomData = ""

        ' A junction tied to a custom type selects it in the custom combo and re-takes the
        ' baseline snapshot from the data as loaded.
        If Not EmptyString(FormJctObj.CustomName) Then
            ' This little gem refuses to work within the Set routine.  It needs to be added
            'right after the Build data changes.
            SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JSeparator().BuildJctTypeData(True)
        End If

        ' Connected pipe labels exist only for a real junction; global edit has no connections to
        ' show.
        If CurrentJctIndex > 0 Then
            Call SetConnectedPipeLabels()
        End If

        With FormJctObj.JSeparator()

            UnitsFound = Change_ComboBox_ListIndex(CMB_FlowrateUnits, .FlowrateUnits, False, False, False)

            MissingIndex = 0
            For ii = 1 To .NumSpecies
                KeepIndex = 0
                'Look for matching species in grid and in junction data
                With GRD_Species
                    For jj = 1 To .Rows - 1
                        If .TextMatrix(jj, 1) = FormJctObj.JSeparator.SpeciesName(ii) Then
                            KeepIndex = jj
                            'SEPARATION FLOW
                            .Cell(CellPropertySettings.flexcpChecked, jj, 0, jj, 0) = CellCheckedSettings.flexChecked
                            'AMOUNT
                            If FormJctObj.JSeparator.SpeciesFlowrate(ii) > 0 Then
                                'FLOW TYPE
                                .TextMatrix(jj, 2) = SPECIFIED_FLOW
                                'FLOWRATE
                                .TextMatrix(jj, 3) = CStr(FormJctObj.JSeparator.SpeciesFlowrate(ii))
                                ' Calling the edit handler by hand restores the amount cell's
                                ' color for the "Specified" row, just as a user edit of column 2
                                ' would.
                                GRD_Species_AfterEdit(GRD_Species, New C1.Win.C1FlexGrid.RowColEventArgs(jj, 2))
                            End If
                            Exit For
                        End If
                    Next jj
                End With

                If KeepIndex = 0 Then
                    'this species was not listed in system properties
                    MissingIndex = MissingIndex + 1
                End If
            Next

            ' The unmatched species are not removed here. They are dropped at the next transfer,
            ' because that rebuilds the species list only from checked grid rows.
            If MissingIndex > 0 Then
                'number of species is no longer in system property data base
                'so reset the number of species
                VB.Beep()
                MsgBox("There were some species that are no longer listed in System Properties and will be removed.", MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            End If

            ' Options are cleared before the flag selects one, so a flag other than 0, 2 or 3
            ' leaves none selected.
            Call ClearOptions(FRM_Optimize)
            Select Case .OptimizeFlag
                Case 0
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
                    OPT_IncludeCost_All.Checked = True
            End Select

            'Optimization Tab!!!!!
            Call JUNCTION.FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With

        Call JUNCTION.LoadCommonJctData(Me)

        ' Runs after LoadCommonJctData so the optional-data marker reflects the special condition
        ' option as just loaded.
        Call CheckOptionalDataOnTab()

    End Sub

    Private Sub SetConnectedPipeLabels()

        If EXE_Mode Then On Error Resume Next

        Call SetPipeLabels(Me, False)

    End Sub

    ''' <summary>
    ''' Keeps the amount cell's color in step with column 2. "All Available" paints the amount cell
    ''' near-black. "Specified" gives it the same back color as the type cell. Edits to the check
    ''' box column need no action here.
    ''' </summary>
    Private Sub GRD_Species_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Species.AfterEdit

        Dim TempColor As Integer

        If eventArgs.Col = 0 Then
            'CHECK BOX

        ElseIf eventArgs.Col = 2 Then
            'SEPARATION TYPE = column 2
            TempColor = VB.RGB(1, 1, 1)
            With GRD_Species
                If .TextMatrix(eventArgs.Row, eventArgs.Col) = ALL_FLOW Then
                    .Cell(CellPropertySettings.flexcpBackColor, eventArgs.Row, eventArgs.Col + 1, eventArgs.Row, eventArgs.Col + 1) = TempColor
                Else
                    .Cell(CellPropertySettings.flexcpBackColor, eventArgs.Row, eventArgs.Col + 1, eventArgs.Row, eventArgs.Col + 1) = .Cell(CellPropertySettings.flexcpBackColor, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                End If
            End With
        End If

    End Sub

    Private Sub GRD_Species_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Species.BeforeEdit

        Dim ComboStr As String

        ' The combo list is cleared on every edit so that only column 2 shows the "All
        ' Available"/"Specified" dropdown.
        GRD_Species.ComboList = ""
        ComboStr = "|"
        ' Column 0 may be edited (the check box), and column 1, the species name, never. Column 3
        ' is blocked while its row is "All Available", since that amount is not used.
        If eventArgs.Col <= 1 Then
            'checkbox or name
            If eventArgs.Col <> 0 Then eventArgs.Cancel = True
        ElseIf eventArgs.Col = 2 Then
            'separation column
            GRD_Species.ComboList = ALL_FLOW & ComboStr & SPECIFIED_FLOW
        ElseIf eventArgs.Col = 3 Then
            'actual amount
            If GRD_Species.TextMatrix(eventArgs.Row, 2) = ALL_FLOW Then eventArgs.Cancel = True
        End If


    End Sub

    Private Sub GRD_Species_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Species.ValidateEdit

        Dim UserMsg As String

        ' Only the amount column is checked. A non-numeric entry, or one of zero or less, shows a
        ' message and cancels the edit so the user must enter a new value.
        If eventArgs.Col = 3 Then
            Dim tempGrdObject As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
            tempGrdObject = GRD_Species

            With tempGrdObject
                If Len(.EditText) = 0 Then
                    .EditText = "0"
                Else
                    If Not IsNumeric(.EditText) Then
                        UserMsg = "Only real numbers are allowed for flowrate."
                        UserMsg = UserMsg & " Please enter a new flowrate."
                        VB.MsgBox(UserMsg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                        eventArgs.Cancel = True
                        Exit Sub
                    ElseIf CSingle(.EditText, False, False) <= 0.0! And eventArgs.Col = 3 Then
                        UserMsg = "Flowrates cannot be zero or negative."
                        UserMsg = UserMsg & " Please enter a new flowrate."
                        VB.MsgBox(UserMsg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
                End If
                eventArgs.Cancel = False
            End With

        End If

    End Sub
    Private Sub LoadUnits()

        If EXE_Mode Then On Error Resume Next

        Call Load_MassFlowRate_Units(CMB_FlowrateUnits)

    End Sub

    ''' <summary>
    ''' Loads a junction into the form. With CurrentJctIndex 0 (global edit or custom review),
    ''' JctObj(0) is the source and the number and jump controls are disabled. Otherwise the real
    ''' junction's connections are set up and the junction is copied with mode 1. Lists, the
    ''' optional parent entry and data are then loaded, and read-only mode is applied where needed.
    ''' Highlighting and the default elevation come last.
    ''' </summary>
    Private Sub New_JctLoad()

        Dim DummyPipeIndex, DummyIndex As Short
        Dim tempAFTListItem As AFTListItem

        If EXE_Mode Then On Error Resume Next

        ' Re-enabled because BTN_Jump_Click disables Cancel when a jump leaves the window on the
        ' same data.
        BTN_Cancel.Enabled = True

        LoadFlag = True

        Popup = 0

        If CurrentJctIndex = 0 Then
            Call SetGlblEdt()
            If Me.FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                ' Custom review copies the whole of slot 0. Other uses with index 0 take only its
                ' icon and rotation, leaving the rest of the fresh working object as it is.
                Me.FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With

                'If no connections, then draw some arbitrary junction and adjoiners
                If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                    Call JctObj(0).AddPipe(0, 0, False)
                    Call FormJctObj.AddPipe(0, 0, False)
                End If
            End If
        Else
            'FIND FIRST CONNECTION TO THIS JCT
            'This routine also assigns the number of pipes and the actual indicies
            'of the pipes to the form pipe index list which starts counting at 1
            DummyPipeIndex = JctObj(CurrentJctIndex).SetConnectedPipes(True)
            Me.FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = CStr(FormJctObj.Number)
        End If

        LoadUnits()

        Call LoadCustomData(Me.CMB_CustomList, 26)

        'Add elements for jct combos so that the list is updated
        Call LoadJctsIntoCombo(Me.CMB_SameAs, 26, False, FormJctObj.Number, False, False, True, False)

        ' A positive result means the junction has a parent in the scenario manager. "Parent
        ' Junction Data" is then put first in the copy list, carrying that parent index as its
        ' value.
        DummyIndex = COMPDATA.ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)


        If DummyIndex > 0 Then
            With Me.CMB_SameAs
                tempAFTListItem = New AFTListItem
                tempAFTListItem.Name = "Parent Junction Data"
                tempAFTListItem.Value = DummyIndex
                .AFTList.Insert(0, tempAFTListItem)
            End With
        End If

        FillGrid = True
        Call Load_SeparatorJctData()

        ' Review usages are always read-only. Other usages become read-only only when the active
        ' scenario is flagged read-only.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            Call SetupReadOnly()
        Else
            If COMPDATA.ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then Call SetupReadOnly()
        End If

        LoadFlag = False
        CloseFormFlag = False
        ' The simulated F2 below toggles the value read from CheckHighlight once and paints the
        ' controls in the resulting state.
        HighlightOn = CheckHighlight()

        Call SeparatorJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))

        ' An empty elevation box is filled from the last elevation data.
        If VB.Len(TXT_Elevation.Text) = 0 Then
            Call SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    Private Sub SetGlblEdt()

        TXT_JctNumber.Text = ""
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False

    End Sub

    ''' <summary>
    ''' Two F2 presses leave HighlightOn unchanged but repaint the controls after a reload. Skipped
    ''' while loading; New_JctLoad handles the painting there itself.
    ''' </summary>
    Private Sub ToggleHighlightTwice()

        If LoadFlag Then Exit Sub
        SeparatorJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        SeparatorJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))

    End Sub


    ''' <summary>
    ''' Moves the controls into FormJctObj: common junction fields, flow units, the species list and
    ''' the cost option. The species list is rebuilt only when the grid is visible, so a hidden grid
    ''' leaves the stored species as they are. Example: Air checked as "All Available" and Water
    ''' checked as "Specified" with 3 store AddSpecies("Air", -1) and AddSpecies("Water", 3).
    ''' </summary>
    Private Sub Transfer_SeparatorJct_Data()

        Dim i As Short
        Dim FieldData As String
        Dim DataSourceType As datasourceEnum
        Dim JctTypeData As String

        If EXE_Mode Then On Error Resume Next

        Call XferCommonJctData(Me)

        With FormJctObj.JSeparator()

            .FlowrateUnits = Trim(CMB_FlowrateUnits.Text)

            If GRD_Species.Visible Then
                .ClearAllSpecies()
                With GRD_Species
                    For i = 1 To .Rows - 1
                        If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                            If .TextMatrix(i, 2) = ALL_FLOW Then
                                FormJctObj.JSeparator.AddSpecies(Trim(.TextMatrix(i, 1)), -1)
                            Else
                                FormJctObj.JSeparator.AddSpecies(Trim(.TextMatrix(i, 1)), CSingle(.TextMatrix(i, 3), False, False))
                            End If
                        End If
                    Next i
                End With
            End If

            Call TransferOptimizationData()

        End With

        ' For a junction tied to a custom type, the type data is rebuilt and passed to
        ' BuildJctTypeScenarioData together with OriginalCustomData. Outside custom-type editing,
        ' fields that are not custom data are removed. If any field is left that is not null,
        ' CustomName is set to "None" and the junction is no longer shown as that custom type.
        If Not EmptyString(FormJctObj.CustomName) Then
            JctTypeData = FormJctObj.JSeparator().BuildJctTypeData(True)
            FieldData = FormJctObj.JSeparator.BuildJctTypeScenarioData(3, 2, JctTypeData, 0, 2, OriginalCustomData, 0, 0, DataSourceType, "", -1, 0, 0, 0)
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then FieldData = FormJctObj.JSeparator.RemoveNonCustomData(FieldData)
            If Not AreAllFieldsNull(FieldData, 1) Then
                FormJctObj.CustomName = "None"
            End If
        End If

    End Sub


    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            ' The list is for display only, so any selection is cleared at once.
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged

        ' The static variable is initialized only on the first call and afterward holds the tab
        ' left last time. This lets the handler disable the folder being left.
        Static CurrentTabIndex As Short = Me.TAB_Specs.SelectedIndex

        ' While the workspace is opening the spec window, tab changes only pump messages.
        ' CurrentTabIndex is not updated on this path.
        If My.Forms.WorkspaceForm.OpeningSpecWindow Then
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If

        'Disable previous page
        Select Case CurrentTabIndex
            Case 0 : _FRM_TabFolder_0.Enabled = False
            Case 1 : _FRM_TabFolder_1.Enabled = False
            Case 2 : _FRM_TabFolder_2.Enabled = False
            Case 3 : _FRM_TabFolder_3.Enabled = False
            Case 4 : _FRM_TabFolder_4.Enabled = False
        End Select


        'Select current page
        Select Case Me.TAB_Specs.SelectedIndex
            Case 0 : _FRM_TabFolder_0.Enabled = True
            Case 1 : _FRM_TabFolder_1.Enabled = True
            Case 2 : _FRM_TabFolder_2.Enabled = True
            Case 3 : _FRM_TabFolder_3.Enabled = True
            Case 4 : _FRM_TabFolder_4.Enabled = True
        End Select

        ' The status tab is last, and its list is rebuilt from the current control values each
        ' time it is opened.
        If Me.TAB_Specs.SelectedIndex = Me.TAB_Specs.TabPages.Count - 1 Then
            'this is the status (last tab) so update list
            Call UpdateStatusList()
        End If

        Call CheckOptionalDataOnTab()

        CurrentTabIndex = Me.TAB_Specs.SelectedIndex

    End Sub
    Private Sub CheckOptionalDataOnTab()
        'Determines if optional data exists and displays it on the tab
        On Error Resume Next
        With TAB_Optional
            ' Any special condition other than the first option counts as optional data and adds
            ' image 4 to the tab. The text is trimmed before padding so repeated calls do not pile
            ' up spaces.
            If GetOption(FRM_SpecialCondition, -1) >= 1 Then
                .ImageIndex = 4
                .Text = Trim(TAB_Optional.Text) & "  "
            Else
                .ImageIndex = -1
                .Text = "  " & Trim(TAB_Optional.Text) & "  "
            End If
        End With
    End Sub


    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave

        ' Updates the notes tab from the text as the user leaves the box.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)

    End Sub

    ''' <summary>
    ''' Choosing any cost-including option enables the cost database controls. Each option's handler
    ''' then passes the selected option index less one, and the index itself, to
    ''' CheckOptimizationOnTab.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        LBL_CostDBDesc.Enabled = True
        LST_CostsInfo.Enabled = True
        BTN_SetJctCost.Enabled = True
        CheckOptimizationOnTab(TAB_Optimization, GetOption(FRM_Optimize, -1) - 1, GetOption(FRM_Optimize, -1), 0)
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        LBL_CostDBDesc.Enabled = True
        LST_CostsInfo.Enabled = True
        BTN_SetJctCost.Enabled = True
        CheckOptimizationOnTab(TAB_Optimization, GetOption(FRM_Optimize, -1) - 1, GetOption(FRM_Optimize, -1), 0)
    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        ' With cost excluded, the cost list and its button are disabled.
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        CheckOptimizationOnTab(TAB_Optimization, GetOption(FRM_Optimize, -1) - 1, GetOption(FRM_Optimize, -1), 0)
    End Sub


    Private Sub OPT_SeparatorType_2PipeExternal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SeparatorType_2PipeExternal.CheckedChanged
        ' The separator pipe combo is used only by the three-pipe internal type, so the two-pipe
        ' external type disables it.
        CMB_SeparatorPipe.Enabled = False
    End Sub

    Private Sub OPT_SeparatorType_3PipeInternal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SeparatorType_3PipeInternal.CheckedChanged
        CMB_SeparatorPipe.Enabled = True
    End Sub

    Private Sub OPT_SpecialCondition_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SpecialCondition_None.Click
        ' Both special condition buttons refresh the optional-data marker on the tab as soon as
        ' they are clicked.
        CheckOptionalDataOnTab()
    End Sub

    Private Sub OPT_SpecialCondition_NoSeparation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SpecialCondition_NoSeparation.Click
        CheckOptionalDataOnTab()
    End Sub
End Class
