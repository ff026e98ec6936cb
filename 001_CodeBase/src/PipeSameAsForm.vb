' A modal dialog that lists another object's properties in one grid so the user can tick which
' ones to copy onto the object in slot 0 of PipeObj or JctObj. Each Show method stores a usage
' mode, fills GRD_SpecificPipeChanges from the source object's FillEditGrid, and blocks in
' ShowDialog. The source is a pipe or junction at OtherObjIndex, a temporary object parsed from
' the scenario parent, or an annotation. While the dialog is open, the grid handlers use the
' stored mode to build combo lists, write heat-transfer descriptions and tick dependent rows. On
' OK, the mode picks which CopyDataFromGrid call reads the ticked rows into slot 0.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class PipeSameAsForm
	Inherits System.Windows.Forms.Form
	
    Public OtherObjTag As Integer
    ''' <summary>
    ''' Index into PipeObj or JctObj of the source object. In the two parent modes it is instead
    ''' handed to ScenarioMgr to find the parent's data. Every Show method except the annotation one
    ''' reads it, so the caller must set it first.
    ''' </summary>
    Public OtherObjIndex As Integer
	
	''' <summary>
	''' Junction type that ShowJctSameAsParent gives the temporary junction before parsing the
	''' parent's data into it. No other method reads it.
	''' </summary>
	Public OtherJctType As Integer
	
	''' <summary>
	''' Load resets it to False. Only ShowPipeSameAs sets it to True, after the dialog closes with
	''' Cancel, so the other modes report the outcome only through DialogResult.
	''' </summary>
	Public Cancelled As Boolean
	
	''' <summary>
	''' Slot 0 of PipeObj and JctObj: the caller copies its object there before showing this dialog
	''' and copies it back after OK, so OK writes the copied data into that slot.
	''' </summary>
	Private Const ObjectIndexCurrent As Integer = 0
	
	' Choices of the pipe global edit combos (GlobalMod.gePipeGridComboListEnum) as this form's
	' grid events name them.
	Private Const gePipeNoChange As Integer = gePipeGridComboListEnum.gePipeGridComboReplace
	''' <summary>
	''' ChangeEdit gets each choice's label from CommonStrings.GetGEPipeGridComboListText and
	''' compares it with the editor text to decide what to write in column 4. The constant names
	''' differ from the enum members they map to, and the code uses them as they stand.
	''' </summary>
	Private Const gePipeAdd As Integer = gePipeGridComboListEnum.gePipeGridComboAdd
	Private Const gePipeApplyToggle As Integer = gePipeGridComboListEnum.gePipeGridComboApply
	Private Const gePipeConvect As Integer = gePipeGridComboListEnum.gePipeGridComboHTConvection
	Private Const gePipeCond As Integer = gePipeGridComboListEnum.gePipeGridComboHTConductivity
	Private Const geThickness As Integer = gePipeGridComboListEnum.gePipeGridComboHTThickness
	Private Const geCalcArea As Integer = gePipeGridComboListEnum.gePipeGridComboHTAreaRatio
	''' <summary>
	''' When this choice is picked, ChangeEdit sets the editor back to ComboIndex 0 and writes the
	''' same column-4 description the replace choice gives.
	''' </summary>
	Private Const geClearHT As Integer = gePipeGridComboListEnum.gePipeGridComboRemove
	
	' ShowNameNum of a pipe that shows nothing on the workspace.
	Private Const psShowNothing As Integer = 0
	
	' RowData of the grid's section header rows (AddGEGridRow gives them 0).
	Private Const notpartofrecset As Integer = 0
	
	''' <summary>
	''' Built only by ShowPipeSameAsParent from the parent's data string. It is the copy source when
	''' OK is pressed in pipe-parent mode. Both OK and Cancel set it to Nothing.
	''' </summary>
	Private mvarTempPipe As CPipe
	''' <summary>
	''' The junction counterpart of mvarTempPipe, built by ShowJctSameAsParent and released the same
	''' way.
	''' </summary>
	Private mvarTempJct As CJctCommon
	
	''' <summary>
	''' The mode each Show method stores in mvarFormUsageType. BeforeEdit, ChangeEdit, ComboCloseUp
	''' and OK branch on it. The annotation mode has no branch in the grid handlers and no copy step
	''' in OK.
	''' </summary>
	Private Enum formusageEnum
		formusagePipe = 1
		formusageJct = 2
		formusagePipeParent = 3
		formusageJctParent = 4
        formusageAnnotations = 5
	End Enum
	
    ''' <summary>
    ''' Holds 0 until a Show method runs. No Select Case in this form handles 0, so grid edits and
    ''' OK do no copying before a mode is set.
    ''' </summary>
    Private mvarFormUsageType As Integer
	
	Private ColOnFocusGEHT As Integer
	Private RowOnFocusGEHT As Integer
	
	Private ColOnFocusGEJct As Integer
	Private RowOnFocusGEJct As Integer
	
	''' <summary>
	''' While True, BeforeEdit returns at once, which neither cancels the edit nor builds a combo
	''' list.
	''' </summary>
	Private ShowingMsg As Boolean

    ''' <summary>
    ''' Fills the grid from the annotation and shows the dialog with no owner. In this mode OK
    ''' copies nothing: it only sets DialogResult to OK and closes, so any copying is up to whoever
    ''' holds TempAnnotation and reads the grid.
    ''' </summary>
    Public Sub ShowAnnotationSameAs(ByRef LocalParentForm As Form, ByRef TempAnnotation As CAnnotation)

        mvarFormUsageType = formusageEnum.formusageAnnotations

        Me.Text = "Select Annotation Properties to Apply"

        Dim RetVal As Boolean

        RetVal = TempAnnotation.FillEditGrid(GRD_SpecificPipeChanges)

        With GRD_SpecificPipeChanges

            ' Row 1 is the first row below the header row. It is selected only when it exists, so
            ' an empty grid never has an out-of-range row selected.
            If .Rows > 1 Then
                .Select(1, 0)
            End If

            ' Column 2 holds the combo that BeforeEdit builds in the pipe and junction modes. Only
            ' the annotation mode hides it.
            .set_ColHidden(2, True)
        End With

        Me.ShowDialog()

    End Sub

	''' <summary>
	''' Places the dialog just below and right of PipeForm, fills the grid from
	''' PipeObj(OtherObjIndex), and shows it owned by LocalParentForm. Cancelled is set after the
	''' dialog closes.
	''' </summary>
	Public Sub ShowPipeSameAs(ByRef LocalParentForm As Form)
		
		Dim RetVal As Boolean
		Dim ExtraPixels As Integer
		
		mvarFormUsageType = formusageEnum.formusagePipe
		
		'this form can be moved, but make sure it does not move on top
		'of the global pipe form
		
		ExtraPixels = 3
		
        ' The form is offset 3 pixels from PipeForm on each axis that still fits on the primary
        ' screen. For example, with PipeForm.Left = 100, a form width of 600 and a screen width of
        ' 1920, 103 + 600 = 703 < 1920, so Left becomes 103. If only one axis fits, only that
        ' coordinate moves. If neither fits, the form keeps the position it already had.
        If PipeForm.Left + ExtraPixels + Me.Width < System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width And PipeForm.Top + ExtraPixels + Me.Height < System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then
            ' BoundsSpecified.X Or Y makes SetBounds ignore the zero width and height, so only the
            ' location changes.
            Me.SetBounds(PipeForm.Left + ExtraPixels, PipeForm.Top + ExtraPixels, 0, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)
        ElseIf PipeForm.Left + ExtraPixels + Me.Width < System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width Then 
            Me.Left = PipeForm.Left + ExtraPixels
        ElseIf PipeForm.Top + ExtraPixels + Me.Height < System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then 
            Me.Top = PipeForm.Top + ExtraPixels
        End If

        ' The source pipe's FillEditGrid builds the rows the user ticks. OK later hands the same
        ' grid to CopyDataFromGrid, so the rows must come from this same source.
        RetVal = PipeObj(OtherObjIndex).FillEditGrid(GRD_SpecificPipeChanges)
        Me.Text = "Copy Data From Pipe " & PipeObj(OtherObjIndex).NumberAndName(False, 1, True)
        Me.ShowDialog(LocalParentForm)
        ' OK never sets Cancelled, so after OK it keeps the False that Load gave it.
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            Cancelled = True
        End If
	End Sub
	
	''' <summary>
	''' Centers the dialog on its owner, fills the grid from JctObj(OtherObjIndex) and shows it.
	''' Unlike the pipe path, it does not set Cancelled.
	''' </summary>
	Public Sub ShowJctSameAs(ByRef LocalParentForm As Form)
		
		Dim RetVal As Boolean
		
		mvarFormUsageType = formusageEnum.formusageJct
		
		CommonControls.ShowFormCenterOwner(LocalParentForm, Me)
		
		RetVal = JctObj(OtherObjIndex).FillEditGrid(GRD_SpecificPipeChanges)
		Me.Text = "Copy Data From Junction " & JctObj(OtherObjIndex).NumberAndName(False, 1, True)
		
		Me.ShowDialog()
	End Sub

    ''' <summary>
    ''' Same placement as ShowPipeSameAs. The source here is a temporary CPipe parsed from the
    ''' parent's data rather than an entry of PipeObj, and OK copies from that temporary pipe.
    ''' </summary>
    Public Sub ShowPipeSameAsParent(ByRef LocalParentForm As Form)

        Dim RetVal As Boolean
        Dim ExtraPixels As Integer

        mvarFormUsageType = formusageEnum.formusagePipeParent

        'this form can be moved, but make sure it does not move on top
        'of the global pipe form

        ExtraPixels = 3

        If PipeForm.Left + ExtraPixels + Me.Width < System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width And PipeForm.Top + ExtraPixels + Me.Height < System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then
            Me.SetBounds(PipeForm.Left + ExtraPixels, PipeForm.Top + ExtraPixels, 0, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)
        ElseIf PipeForm.Left + ExtraPixels + Me.Width < System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width Then
            Me.Left = PipeForm.Left + ExtraPixels
        ElseIf PipeForm.Top + ExtraPixels + Me.Height < System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Then
            Me.Top = PipeForm.Top + ExtraPixels
        End If

        mvarTempPipe = New CPipe
        ' Flags the pipe as temporary before ParseData and FillEditGrid run on it.
        mvarTempPipe.ThisIsATempObj = True

        Dim getnamestring As String
        Dim getparentindex As Integer

        ' GetParentPipeInfo fills both output arguments. Only the data string is used here; the
        ' parent index is ignored.
        ScenarioMgr.GetParentPipeInfo(OtherObjIndex, getparentindex, getnamestring)

        With mvarTempPipe
            Dim appcurr As GlobalMod.appNumbers = appNumbers.appNumberCurrent
            ' Loads the temporary pipe from the parent's data string using the current app
            ' numbers. The grid and the later copy both read this parsed pipe.
            .ParseData(getnamestring, appcurr, 0)
        End With

        With mvarTempPipe
            RetVal = .FillEditGrid(GRD_SpecificPipeChanges)
            Me.Text = "Copy Data From Parent"
            Me.ShowDialog(LocalParentForm)
        End With

    End Sub

	''' <summary>
	''' Builds a temporary junction from the parent's data and fills the grid from it. Like
	''' ShowJctSameAs, it centers on the owner and leaves Cancelled untouched.
	''' </summary>
	Public Sub ShowJctSameAsParent(ByRef LocalParentForm As Form)
		
		Dim RetVal As Boolean
		Dim getparentindex As Integer
		Dim getnamestring As String
		
		mvarFormUsageType = formusageEnum.formusageJctParent
		
		CommonControls.ShowFormCenterOwner(LocalParentForm, Me)
		
		mvarTempJct = New CJctCommon
		mvarTempJct.ThisIsATempObj = True
		' The type from OtherJctType is applied before ParseData runs, so the caller must set
		' OtherJctType first.
		mvarTempJct.InitializeJctType(OtherJctType)
		ScenarioMgr.GetParentJctInfo(OtherObjIndex, getparentindex, getnamestring)
		mvarTempJct.ParseData(getnamestring, False, GlobalMod.appNumbers.appNumberCurrent, 0, -1)
		
		RetVal = mvarTempJct.FillEditGrid(GRD_SpecificPipeChanges)
		
		With GRD_SpecificPipeChanges
			' Selects the first row under the header only when the grid has such a row, as in the
			' annotation path.
			If .Rows > 1 Then
				.Select(1, 0)
			End If
		End With
		
		Me.Text = "Copy Data From Parent"
		
		Me.ShowDialog()
	End Sub
	
	''' <summary>
	''' Releases any temporary parent object and closes with Cancel. ShowPipeSameAs checks that
	''' result to set Cancelled.
	''' </summary>
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		mvarTempPipe = Nothing
		mvarTempJct = Nothing
		
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	''' <summary>
	''' Copies the ticked rows into slot 0 from the source that matches the stored mode, then closes
	''' with OK. Only the two pipe modes gather and show the copy's error messages.
	''' </summary>
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		
        ' Sized to one element here. The pipe branches ReDim it to the error count before filling
        ' it.
        Dim ErrorArray(1) As String
		Dim NumError As Integer
		Dim ShowAllFlag As Boolean
		Dim i As Integer
		Dim RetVal As Boolean

        ' Debug lines are written only when GeneralDebugFlag selects this form's debug mode.
        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then WriteDebugLineToFile("PipeSameAsForm: Entering Button OK")

        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then WriteDebugLineToFile("PipeSameAsForm: Form usage = " & CommonStrings.ToSTR(mvarFormUsageType))

		Select Case mvarFormUsageType
			
			Case formusageEnum.formusagePipe 
				'save the values
				
				If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then WriteDebugLineToFile("PipeSameAsForm: Starting to copy pipe data, index = " & CommonStrings.ToSTR(OtherObjIndex))
                ' CopyDataFromGrid reads the ticked rows of the grid and takes their values from
                ' the source pipe. Its errors are then read back from the slot-0 pipe.
                RetVal = PipeObj(ObjectIndexCurrent).CopyDataFromGrid(PipeObj(OtherObjIndex), GRD_SpecificPipeChanges)

                If RetVal Then


                    NumError = PipeObj(ObjectIndexCurrent).GetNumErrorArray()

                    ' ReDim ErrorArray(NumError) gives indexes 0 to NumError. The loop fills from
                    ' 1, so index 0 stays unused. For example, 3 errors give an array of 4 slots,
                    ' with slots 1 to 3 filled.
                    ReDim ErrorArray(NumError)

                    For i = 1 To NumError
                        ErrorArray(i) = PipeObj(ObjectIndexCurrent).GetErrorArray(i)
                    Next i

                    ShowAllFlag = True
                    ' Duplicates are removed before display. The test below uses NumError as it
                    ' stands after this call.
                    RemDupsInStrArray(ErrorArray, NumError, ShowAllFlag)

                    If NumError > 0 Then
                        ' The cursor is reset to the default before the modal list opens.
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                        Dim myInfoForm As InfoForm
                        myInfoForm = New InfoForm

                        With myInfoForm
                            ' The help topic is set to 521 only when the info form has none of its
                            ' own.
                            If .HelpTopic = HELP_TOPIC_NOT_SPECIFIED Then
                                .HelpTopic = 521
                            End If
                            .Text = "Pipe Data Change Errors"
                            .LBL_Header.Text = "List of Problem Pipes:"
                            .ShowDataWithArray(0, 0, ErrorArray, NumError, True, True)
                        End With

                        ' The list is modal and owned by this dialog, so this dialog closes only
                        ' after the user dismisses the list.
                        myInfoForm.ShowDialog(Me)

                    End If

                End If
				
			' Same steps as the pipe branch, but the source is the temporary pipe parsed from the
			' parent.
			Case formusageEnum.formusagePipeParent 
				
				If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then WriteDebugLineToFile("PipeSameAsForm: Starting to copy parent pipe data")
				RetVal = PipeObj(ObjectIndexCurrent).CopyDataFromGrid(mvarTempPipe, GRD_SpecificPipeChanges)

                If RetVal Then


                    NumError = PipeObj(ObjectIndexCurrent).GetNumErrorArray()

                    ReDim ErrorArray(NumError)

                    For i = 1 To NumError
                        ErrorArray(i) = PipeObj(ObjectIndexCurrent).GetErrorArray(i)
                    Next i

                    ShowAllFlag = True
                    RemDupsInStrArray(ErrorArray, NumError, ShowAllFlag)

                    If NumError > 0 Then

                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                        Dim myInfoForm As New InfoForm
                        With myInfoForm
                            If .HelpTopic = HELP_TOPIC_NOT_SPECIFIED Then
                                .HelpTopic = 521
                            End If
                            .Text = "Pipe Data Change Errors"
                            .LBL_Header.Text = "List of Problem Pipes:"
                            .ShowDataWithArray(0, 0, ErrorArray, NumError, True, True)
                        End With
                        myInfoForm.ShowDialog(Me)

                    End If

                End If
				
                ' Released whether or not the copy succeeded. Cancel releases it too.
                mvarTempPipe = Nothing
			
			Case formusageEnum.formusageJct 
				'save the values
				
				If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then WriteDebugLineToFile("PipeSameAsForm: Starting to copy junction data, index = " & CommonStrings.ToSTR(OtherObjIndex))
				' The junction copy shows no error list. Its result goes unused.
				RetVal = JctObj(ObjectIndexCurrent).CopyDataFromGrid(JctObj(OtherObjIndex), GRD_SpecificPipeChanges, 1)
			Case formusageEnum.formusageJctParent 
				
				If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then WriteDebugLineToFile("PipeSameAsForm: Starting to copy parent junction data")
				RetVal = JctObj(ObjectIndexCurrent).CopyDataFromGrid(mvarTempJct, GRD_SpecificPipeChanges, 1)
				' The temporary parent junction is dropped after the copy, as the pipe version is.
				mvarTempJct = Nothing

            Case formusageEnum.formusageAnnotations

		End Select
		
		If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then WriteDebugLineToFile("PipeSameAsForm: Hiding form")
        ' OK is set before Close so the Show methods see it once ShowDialog returns. The debug
        ' line after Close still runs, because Close on a modal form only ends the dialog loop.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

        If GeneralDebugFlag = gendebugEnum.gendebugPipeSameAs Then WriteDebugLineToFile("PipeSameAsForm: Leaving Button OK")
		
	End Sub
	
    ''' <summary>
    ''' Decides whether a grid cell may be edited and, for column 2, builds its combo list. The list
    ''' depends on the cell's combo code and on whether the slot-0 object already has a value of
    ''' that kind.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificPipeChanges.BeforeEdit
        With GRD_SpecificPipeChanges
            Dim HasEmptyString As Integer
            Dim IsCurrOnlyCBEnum As Object

            If ShowingMsg Then Exit Sub

            Select Case mvarFormUsageType
                Case formusageEnum.formusagePipe, formusageEnum.formusagePipeParent
                    ' The combo list is cleared first, so a list left from an earlier cell never
                    ' appears on a column-1 edit or on a cancelled one.
                    .ComboList = ""
                    ' Column 1 edits go through unchanged with no combo list. Combined with the
                    ' test below, column 2 is the only column that gets a list.
                    If eventArgs.Col = 1 Then Exit Sub
                    If eventArgs.Col <> 1 And eventArgs.Col <> 2 Then

                        eventArgs.Cancel = True
                        Exit Sub

                    End If
                    
                    ' Section header rows carry RowData 0. With Option Strict Off, 0 compares
                    ' equal to False, so editing of header rows is cancelled here.
                    If .RowData(eventArgs.Row) = False Then
                        eventArgs.Cancel = True
                        Return
                    End If

                    ' The cell's Data holds its combo code. Cells coded as having no combo cannot
                    ' be edited.
                    If (.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col) <> GlobalMod.geEditGridComboBoxesEnum.gePipeNoCombo) Then


                        ' HasEmptyString is passed to FillGEPipeGridComboLists as 0 or 1. It
                        ' becomes 1 when the slot-0 pipe has nothing of the row's kind.
                        HasEmptyString = 0


                        IsCurrOnlyCBEnum = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col)
                        Select Case (IsCurrOnlyCBEnum)

                            ' The target counts as empty when: ShowNameNum equals psShowNothing,
                            ' there are no design alerts, there are no constraints, Notes is
                            ' empty, or all cost databases are selected or none is used.
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeShowOnWorkspaceCombo
                                If PipeObj(ObjectIndexCurrent).ShowNameNum = psShowNothing Then
                                    HasEmptyString = 1
                                End If
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeDesignLimitsCombo
                                If PipeObj(ObjectIndexCurrent).NumDesignAlerts = 0 Then
                                    HasEmptyString = 1
                                End If

                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeConstraintsCombo
                                If PipeObj(ObjectIndexCurrent).NumConstraints = 0 Then
                                    HasEmptyString = 1
                                End If

                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeNotesCombo
                                If EmptyString(PipeObj(ObjectIndexCurrent).Notes) Then
                                    HasEmptyString = 1
                                End If

                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeCostDBCombo
                                If PipeObj(ObjectIndexCurrent).IsAllCostDBsSelected() Or PipeObj(ObjectIndexCurrent).NumCostDBsUsed = 0 Then
                                    HasEmptyString = 1
                                End If

                        End Select

                        ' The list is built from the same combo code read back from the cell's
                        ' Data, together with the empty flag.
                        .ComboList = CommonStrings.FillGEPipeGridComboLists(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col), HasEmptyString)

                    Else
                        eventArgs.Cancel = True
                        Exit Sub
                    End If

                    ' Columns are resized on every edit start: column 0 is fixed at 20 for the
                    ' outline buttons, and columns 1, 2 and the rest auto-size with extra widths
                    ' of 10, 20 and 5.
                    .set_ColWidth(0, 20)

                    .AutoSizeCols(1, 1, 10)
                    .AutoSizeCols(2, 2, 20)
                    .AutoSizeCols(3, .Cols - 1, 5)
                Case formusageEnum.formusageJct, formusageEnum.formusageJctParent
                    ' The junction modes apply the same column and header-row rules as the pipe
                    ' modes, using the junction combo enum.
                    eventArgs.Cancel = False
                    .ComboList = ""
                    If eventArgs.Col = 1 Then Exit Sub
                    If eventArgs.Col <> 1 And eventArgs.Col <> 2 Then
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
                    If .RowData(eventArgs.Row) = False Then
                        eventArgs.Cancel = True
                        Return
                    End If
                    If (.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col) <> GlobalMod.geEditJctGridComboBoxesEnum.geJctNoCombo) Then


                        HasEmptyString = 0


                        IsCurrOnlyCBEnum = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col)
                        Select Case (IsCurrOnlyCBEnum)
                            Case GlobalMod.geEditJctGridComboBoxesEnum.geJctShowOnWorkspaceCombo
                                If JctObj(ObjectIndexCurrent).ShowNameNum = 0 Then
                                    HasEmptyString = 1
                                End If
                            Case GlobalMod.geEditJctGridComboBoxesEnum.geJctInitialPressureCombo
                                ' While the form captioned "Common Junction Data Edit" is loaded,
                                ' its text box decides: an empty box counts as empty. Otherwise
                                ' the stored value decides, where anything up to 0 counts as
                                ' empty. For example, an InitialPressure of 0 sets the flag.
                                If IsFormLoaded("Common Junction Data Edit") Then
                                    If Len(GlobalJctCommonForm.TXT_InitialPressure.Text) <= 0 Then HasEmptyString = 1
                                Else
                                    If JctObj(ObjectIndexCurrent).InitialPressure <= 0 Then
                                        HasEmptyString = 1
                                    End If
                                End If
                            Case GlobalMod.geEditJctGridComboBoxesEnum.geJctInitialTemperatureCombo
                                If IsFormLoaded("Common Junction Data Edit") Then
                                    If Len(GlobalJctCommonForm.TXT_InitialTemperature.Text) <= 0 Then HasEmptyString = 1
                                Else
                                    If JctObj(ObjectIndexCurrent).InitialTemperature <= 0 Then
                                        HasEmptyString = 1
                                    End If
                                End If

                            ' Both branches test the slot-0 junction's Notes, so the loaded form
                            ' does not change the outcome here.
                            Case GlobalMod.geEditJctGridComboBoxesEnum.geJctNotesCombo
                                'BUG2912
                                If IsFormLoaded("Common Junction Data Edit") Then
                                    If EmptyString(JctObj(ObjectIndexCurrent).Notes) Then HasEmptyString = 1
                                Else
                                    If EmptyString(JctObj(ObjectIndexCurrent).Notes) Then HasEmptyString = 1
                                End If

                            Case GlobalMod.geEditJctGridComboBoxesEnum.geJctConstraintsCombo
                                ' Unlike the other cases, constraints are judged from column 4 of
                                ' the edited row in the grid, not from the junction object. A 0
                                ' there sets the flag.
                                If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpValue, eventArgs.Row, 4) = 0 Then
                                    HasEmptyString = 1
                                End If
                            Case GlobalMod.geEditJctGridComboBoxesEnum.geJctDesignLimitsCombo
                                If JctObj(ObjectIndexCurrent).NumDesignAlerts = 0 Then
                                    HasEmptyString = 1
                                End If


                        End Select

                        ' Junction rows use the junction list builder, with the same
                        ' code-plus-flag arguments as the pipe rows.
                        .ComboList = CommonStrings.FillGEJctGridComboLists(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col), HasEmptyString)

                    Else
                        eventArgs.Cancel = True
                        Exit Sub
                    End If

            End Select
        End With

    End Sub

    ''' <summary>
    ''' While the user changes a heat-transfer combo in a pipe mode, writes a description of the
    ''' chosen action into column 4 of that row. The values come from the slot-0 pipe. HTResistance
    ''' 1 is fluid internal, 2 is pipe wall, 3 to 5 are insulations 1 to 3, and 6 is external. The
    ''' junction modes have no branch here.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_ChangeEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_SpecificPipeChanges.ChangeEdit

        With GRD_SpecificPipeChanges


            Select Case mvarFormUsageType
                Case formusageEnum.formusagePipe, formusageEnum.formusagePipeParent

                    ' EditText is the editor's current text, so the comparison uses the choice
                    ' label itself, not an index into the list.
                    If .EditText = CommonStrings.GetGEPipeGridComboListText(gePipeNoChange) Then
                        Select Case .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Row, .Col)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                                .TextMatrix(.Row, 4) = "Replace Existing Fluid Internal Data"
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                                .TextMatrix(.Row, 4) = "Replace Existing Pipe Wall Data"
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                                .TextMatrix(.Row, 4) = "Replace Existing Insulation #1 Data"
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                                .TextMatrix(.Row, 4) = "Replace Existing Insulation #2 Data"
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                                .TextMatrix(.Row, 4) = "Replace Existing Insulation #3 Data"
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTExternalCombo
                                .TextMatrix(.Row, 4) = "Replace Existing External Data"
                        End Select

                    ' The add choice has a description only for the three insulation rows. Other
                    ' rows keep whatever column 4 already holds.
                    ElseIf .EditText = CommonStrings.GetGEPipeGridComboListText(gePipeAdd) Then

                        Select Case .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Row, .Col)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                                .TextMatrix(.Row, 4) = "Add Insul. #1 Where Does Not Exist"
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                                .TextMatrix(.Row, 4) = "Add Insul. #2 Where Does Not Exist"
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                                .TextMatrix(.Row, 4) = "Add Insul. #3 Where Does Not Exist"
                        End Select

                    ElseIf .EditText = CommonStrings.GetGEPipeGridComboListText(gePipeApplyToggle) Then

                        Select Case .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Row, .Col)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                                ' An Applied value of -1 gives the "Apply" wording; any other
                                ' value gives "Do Not Apply".
                                If PipeObj(ObjectIndexCurrent).HTResistance(1).Applied = -1 Then
                                    .TextMatrix(.Row, 4) = "Apply Fluid Internal Data"
                                Else
                                    .TextMatrix(.Row, 4) = "Do Not Apply Fluid Internal Data"
                                End If
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                                If PipeObj(ObjectIndexCurrent).HTResistance(2).Applied = -1 Then
                                    .TextMatrix(.Row, 4) = "Apply Pipe Wall Data"
                                Else
                                    .TextMatrix(.Row, 4) = "Do Not Apply Pipe Wall Data"
                                End If
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                                If PipeObj(ObjectIndexCurrent).HTResistance(3).Applied = -1 Then
                                    .TextMatrix(.Row, 4) = "Apply Insulation #1 Data"
                                Else
                                    .TextMatrix(.Row, 4) = "Do Not Apply Insulation #1 Data"
                                End If
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                                If PipeObj(ObjectIndexCurrent).HTResistance(4).Applied = -1 Then
                                    .TextMatrix(.Row, 4) = "Apply Insulation #2 Data"
                                Else
                                    .TextMatrix(.Row, 4) = "Do Not Apply Insulation #2 Data"
                                End If
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                                If PipeObj(ObjectIndexCurrent).HTResistance(5).Applied = -1 Then
                                    .TextMatrix(.Row, 4) = "Apply Insulation #3 Data"
                                Else
                                    .TextMatrix(.Row, 4) = "Do Not Apply Insulation #3 Data"
                                End If
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTExternalCombo
                                If PipeObj(ObjectIndexCurrent).HTResistance(6).Applied = -1 Then
                                    .TextMatrix(.Row, 4) = "Apply External Data"
                                Else
                                    .TextMatrix(.Row, 4) = "Do Not Apply External Data"
                                End If
                        End Select

                    ElseIf .EditText = CommonStrings.GetGEPipeGridComboListText(gePipeConvect) Then

                        Select Case .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Row, .Col)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                                ' A ConvectionCoeff of -1 on the fluid-internal row shows
                                ' "Dittus-Boelter". Any other value shows the number followed by
                                ' the pipe's U_Units. For example, 12.5 shows as "12.5 " plus
                                ' those units. The external row always shows the number.
                                If PipeObj(ObjectIndexCurrent).HTResistance(1).ConvectionCoeff = -1 Then
                                    .TextMatrix(.Row, 4) = "Dittus-Boelter"
                                Else
                                    .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(1).ConvectionCoeff & " " & PipeObj(ObjectIndexCurrent).U_Units)
                                End If
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTExternalCombo
                                .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(6).ConvectionCoeff & " " & PipeObj(ObjectIndexCurrent).U_Units)

                        End Select

                    ElseIf .EditText = CommonStrings.GetGEPipeGridComboListText(gePipeCond) Then

                        Select Case .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Row, .Col)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                                ' ConductivitySourceType 0 shows the stored conductivity with the
                                ' pipe's conductivity units. Any other type shows the source's
                                ' name instead.
                                If PipeObj(ObjectIndexCurrent).HTResistance(2).ConductivitySourceType = 0 Then
                                    .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(2).Conductivity & " " & PipeObj(ObjectIndexCurrent).ConductivityUnits)
                                Else
                                    .TextMatrix(.Row, 4) = (PipeObj(ObjectIndexCurrent).HTResistance(2).ConductivitySourceName)
                                End If
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                                If PipeObj(ObjectIndexCurrent).HTResistance(3).ConductivitySourceType = 0 Then
                                    .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(3).Conductivity & " " & PipeObj(ObjectIndexCurrent).ConductivityUnits)
                                Else
                                    .TextMatrix(.Row, 4) = (PipeObj(ObjectIndexCurrent).HTResistance(3).ConductivitySourceName)
                                End If
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                                If PipeObj(ObjectIndexCurrent).HTResistance(4).ConductivitySourceType = 0 Then
                                    .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(4).Conductivity & " " & PipeObj(ObjectIndexCurrent).ConductivityUnits)
                                Else
                                    .TextMatrix(.Row, 4) = (PipeObj(ObjectIndexCurrent).HTResistance(4).ConductivitySourceName)
                                End If
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                                If PipeObj(ObjectIndexCurrent).HTResistance(5).ConductivitySourceType = 0 Then
                                    .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(5).Conductivity & " " & PipeObj(ObjectIndexCurrent).ConductivityUnits)
                                Else
                                    .TextMatrix(.Row, 4) = (PipeObj(ObjectIndexCurrent).HTResistance(5).ConductivitySourceName)
                                End If

                        End Select

                    ' Thickness is shown with each resistance's own ThicknessUnits, not with a
                    ' pipe-wide unit.
                    ElseIf .EditText = CommonStrings.GetGEPipeGridComboListText(geThickness) Then

                        Select Case .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Row, .Col)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                                .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(2).Thickness & " " & PipeObj(ObjectIndexCurrent).HTResistance(2).ThicknessUnits)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                                .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(3).Thickness & " " & PipeObj(ObjectIndexCurrent).HTResistance(3).ThicknessUnits)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                                .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(4).Thickness & " " & PipeObj(ObjectIndexCurrent).HTResistance(4).ThicknessUnits)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                                .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(5).Thickness & " " & PipeObj(ObjectIndexCurrent).HTResistance(5).ThicknessUnits)

                        End Select

                    ' The area ratio is written as a bare number with no units.
                    ElseIf .EditText = CommonStrings.GetGEPipeGridComboListText(geCalcArea) Then


                        Select Case .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Row, .Col)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                                .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(1).HTAreaRatio)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                                .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(2).HTAreaRatio)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                                .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(3).HTAreaRatio)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                                .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(4).HTAreaRatio)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                                .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(5).HTAreaRatio)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTExternalCombo
                                .TextMatrix(.Row, 4) = CStr(PipeObj(ObjectIndexCurrent).HTResistance(6).HTAreaRatio)

                        End Select

                    ElseIf .EditText = CommonStrings.GetGEPipeGridComboListText(geClearHT) Then

                        ' The editor is set back to the first entry of the list. Column 4 then
                        ' gets the same wording as the replace choice.
                        .ComboIndex = 0

                        Select Case .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Row, .Col)
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                                .TextMatrix(.Row, 4) = "Replace Existing Fluid Internal Data"
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                                .TextMatrix(.Row, 4) = "Replace Existing Pipe Wall Data"
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                                .TextMatrix(.Row, 4) = "Replace Existing Insulation #1 Data"
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                                .TextMatrix(.Row, 4) = "Replace Existing Insulation #2 Data"
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                                .TextMatrix(.Row, 4) = "Replace Existing Insulation #3 Data"
                            Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTExternalCombo
                                .TextMatrix(.Row, 4) = "Replace Existing External Data"

                        End Select
                    End If

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Runs when a combo closes. If the choice changed, it commits the text to the cell and stores
    ''' it in the GlobalMod text field for that combo kind. In the pipe modes it then ticks every
    ''' dependent row of a ticked row and resizes the columns.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificPipeChanges.ComboCloseUp
        Dim temprow As Integer
        Dim EditString As String
        Dim tempnum As Integer

        'BUG 2908
        With GRD_SpecificPipeChanges

            ' Closing the combo without changing the text does nothing, so the stored texts and
            ' ticks stay as they were.
            If ((.EditText = .TextMatrix(eventArgs.Row, eventArgs.Col))) Then
                Exit Sub
            End If

            EditString = .EditText
            ' The editor text is written into the cell now so that the flexcpText reads below
            ' return the new choice.
            .TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText

            Select Case mvarFormUsageType
                Case formusageEnum.formusagePipe, formusageEnum.formusagePipeParent


                    Select Case .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col)

                        Case GlobalMod.geEditGridComboBoxesEnum.gePipeInitialFlowCombo
                            ' Each combo kind keeps its last chosen text in a shared GlobalMod
                            ' field, which stays set after this dialog closes.
                            GlobalMod.gePipeInitialFlowComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))
                        Case GlobalMod.geEditGridComboBoxesEnum.gePipeShowOnWorkspaceCombo
                            GlobalMod.gePipeShowOnWorkspaceComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditGridComboBoxesEnum.gePipeNotesCombo
                            GlobalMod.gePipeNotesComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditGridComboBoxesEnum.gePipeDesignLimitsCombo
                            GlobalMod.gePipeDesignLimitsComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditGridComboBoxesEnum.gePipeLossesCombo
                            GlobalMod.gePipeLossesComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditGridComboBoxesEnum.gePipeConstraintsCombo
                            GlobalMod.gePipeConstraintsComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                            GlobalMod.gePipeHTFluidInternalComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                            GlobalMod.gePipeHTPipeWallComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTExternalCombo
                            GlobalMod.gePipeHTExternalComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                            GlobalMod.gePipeHTInsulation1ComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                            GlobalMod.gePipeHTInsulation2ComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                            GlobalMod.gePipeHTInsulation3ComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditGridComboBoxesEnum.gePipeCostDBCombo
                            GlobalMod.gePipeCostDBComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                    End Select


                    tempnum = 0

                    temprow = eventArgs.Row

                    If temprow >= 0 Then
                        ' Dependents are ticked only when the edited cell itself is ticked.
                        ' Unticking never clears them here.
                        If GRD_SpecificPipeChanges.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, eventArgs.Row, eventArgs.Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                            ' GetGlobalEditGridDependents is called with the edited row and the
                            ' last row it returned, starting from 0. Each positive result is
                            ' ticked in the same column, and a result of 0 ends the loop. For
                            ' example, results of 6, then 7, then 0 tick rows 6 and 7.
                            Do
                                tempnum = PipeObj(ObjectIndexCurrent).GetGlobalEditGridDependents(GRD_SpecificPipeChanges, temprow, tempnum)
                                If tempnum > 0 Then
                                    GRD_SpecificPipeChanges.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, tempnum, eventArgs.Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                                End If
                            Loop While tempnum <> 0

                        End If
                    End If
                    ' The resize repeats the widths used in Load and BeforeEdit, so the columns
                    ' fit the new text.
                    GRD_SpecificPipeChanges.set_ColWidth(0, 20)

                    GRD_SpecificPipeChanges.AutoSizeCols(1, 1, 10)
                    GRD_SpecificPipeChanges.AutoSizeCols(2, 2, 20)
                    GRD_SpecificPipeChanges.AutoSizeCols(3, GRD_SpecificPipeChanges.Cols - 1, 5)

                Case formusageEnum.formusageJct, formusageEnum.formusageJctParent

                    ' The junction focus row and column are cleared on every changed junction
                    ' combo.
                    ColOnFocusGEJct = 0
                    RowOnFocusGEJct = 0

                    ' Junction choices are stored in their own GlobalMod text fields. Nothing else
                    ' happens here: there is no dependent ticking and no column-4 text.
                    Select Case .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col)

                        Case GlobalMod.geEditJctGridComboBoxesEnum.geJctShowOnWorkspaceCombo
                            GlobalMod.geJctShowOnWorkspaceComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditJctGridComboBoxesEnum.geJctInitialPressureCombo
                            GlobalMod.geJctInitialPressureComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditJctGridComboBoxesEnum.geJctInitialTemperatureCombo
                            GlobalMod.geJctInitialTemperatureComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditJctGridComboBoxesEnum.geJctConstraintsCombo
                            GlobalMod.geJctConstraintsComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))
                        Case GlobalMod.geEditJctGridComboBoxesEnum.geJctNotesCombo
                            GlobalMod.geJctNotesComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))

                        Case GlobalMod.geEditJctGridComboBoxesEnum.geJctDesignLimitsCombo
                            GlobalMod.geJctDesignLimitsComboText = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col))
                    End Select

                    GRD_SpecificPipeChanges.set_ColWidth(0, 20)

                    GRD_SpecificPipeChanges.AutoSizeCols(1, 1, 10)
                    GRD_SpecificPipeChanges.AutoSizeCols(2, 2, 20)
                    GRD_SpecificPipeChanges.AutoSizeCols(3, GRD_SpecificPipeChanges.Cols - 1, 5)

            End Select
        End With

    End Sub

    ''' <summary>
    ''' A double click on a row toggles the collapsed state of that row's outline node.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_SpecificPipeChanges.DoubleClick
        Dim TempRow As Integer
        With GRD_SpecificPipeChanges
            TempRow = .Row
            If .IsCollapsed((TempRow)) Then
                .IsCollapsed((TempRow)) = False
            Else
                .IsCollapsed((TempRow)) = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' GridSelect is passed -1 here, while Select None passes 0 and Invert passes 1. The checked
    ''' view option is then reapplied so the "Used" view hides or shows rows to match the new ticks.
    ''' </summary>
    Private Sub BTN_Select_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_All.Click

        'SELECT ALL ROWS AND COLUMNS
        CommonControls.GridSelect(-1, GRD_SpecificPipeChanges, True)


        If Me.OPT_ShowSameAsParams_All.Checked Then
            OPT_ShowSameAsParams_All_Click(Me.OPT_ShowSameAsParams_All, e)
        ElseIf Me.OPT_ShowSameAsParams_Used.Checked Then
            OPT_ShowSameAsParams_Used_Click(Me.OPT_ShowSameAsParams_Used, e)
        ElseIf Me.OPT_ShowSameAsParams_Collapse.Checked Then
            OPT_ShowSameAsParams_Collapse_Click(Me.OPT_ShowSameAsParams_Collapse, e)
        End If



        ' Refreshes the grid and makes sure it is visible after the rows change.
        With Me.GRD_SpecificPipeChanges
            .Refresh()
            .Visible = True
        End With

    End Sub

    ''' <summary>
    ''' Same steps as Select All, with 0 passed to GridSelect.
    ''' </summary>
    Private Sub BTN_Select_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_None.Click

        CommonControls.GridSelect(0, GRD_SpecificPipeChanges, True)
        If Me.OPT_ShowSameAsParams_All.Checked Then
            OPT_ShowSameAsParams_All_Click(Me.OPT_ShowSameAsParams_All, e)
        ElseIf Me.OPT_ShowSameAsParams_Used.Checked Then
            OPT_ShowSameAsParams_Used_Click(Me.OPT_ShowSameAsParams_Used, e)
        ElseIf Me.OPT_ShowSameAsParams_Collapse.Checked Then
            OPT_ShowSameAsParams_Collapse_Click(Me.OPT_ShowSameAsParams_Collapse, e)
        End If
		
        With Me.GRD_SpecificPipeChanges
            .Refresh()
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Same steps as Select All, with 1 passed to GridSelect.
    ''' </summary>
    Private Sub BTN_Select_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Invert.Click

        CommonControls.GridSelect(1, GRD_SpecificPipeChanges, True)

        If Me.OPT_ShowSameAsParams_All.Checked Then
            OPT_ShowSameAsParams_All_Click(Me.OPT_ShowSameAsParams_All, e)
        ElseIf Me.OPT_ShowSameAsParams_Used.Checked Then
            OPT_ShowSameAsParams_Used_Click(Me.OPT_ShowSameAsParams_Used, e)
        ElseIf Me.OPT_ShowSameAsParams_Collapse.Checked Then
            OPT_ShowSameAsParams_Collapse_Click(Me.OPT_ShowSameAsParams_Collapse, e)
        End If

        With Me.GRD_SpecificPipeChanges
            .Refresh()
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Sets fonts and the control box, clears Cancelled, and sets up the grid as an outline tree
    ''' with buttons always shown and free cell merging. A Show method fills the rows.
    ''' </summary>
    Private Sub PipeSameAsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CommonControls.SetFonts(Me)

        CommonControls.AddOrRemoveControlBox(Me, False)
        Cancelled = False


        With GRD_SpecificPipeChanges
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeFree
            .GridLines = C1.Win.C1FlexGrid.Classic.GridStyleSettings.flexGridFlat
            ' The tree buttons sit in column 0, which is why that column is kept at width 20
            ' everywhere in this form.
            .OutlineCol = 0
            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarComplete
            .set_ColWidth(0, 20)

            .AutoSizeCols(1, 1, 10)
            .AutoSizeCols(2, 2, 20)
            .AutoSizeCols(3, .Cols - 1, 5)

            ' Columns 3 and 4 are left-aligned. Column 4 is where ChangeEdit writes its
            ' descriptions.
            .set_ColAlignment(3, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter)


            .set_ColAlignment(4, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter)

        End With
    End Sub


    Private Sub PipeSameAsForm_MaximizedBoundsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.MaximizedBoundsChanged

    End Sub

    ''' <summary>
    ''' Expands and unhides every row, header rows included. This undoes both the Collapse and the
    ''' Used views.
    ''' </summary>
    Private Sub OPT_ShowSameAsParams_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowSameAsParams_All.Click


        Dim i As Integer

        With GRD_SpecificPipeChanges
            For i = 0 To .Rows - 1
                .IsCollapsed((i)) = False
                .RowHidden((i)) = False
            Next
        End With
    End Sub


    ''' <summary>
    ''' Collapses every row but leaves RowHidden alone, so rows the Used view hid stay hidden.
    ''' </summary>
    Private Sub OPT_ShowSameAsParams_Collapse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowSameAsParams_Collapse.Click

        Dim i As Integer

        With GRD_SpecificPipeChanges
            For i = 0 To .Rows - 1
                .IsCollapsed((i)) = True
            Next
        End With
    End Sub


    ''' <summary>
    ''' Hides the unticked rows of each group between header rows and unhides the ticked ones. A
    ''' header row is one whose RowData equals notpartofrecset. HeaderRow holds the row just after a
    ''' header, which is the first row of the group. For example, with headers at rows 0 and 4 and 7
    ''' rows: i = 0 sets HeaderRow to 1; i = 4 checks rows 1 to 3 and sets HeaderRow to 5; i = 6,
    ''' the last row, checks rows 5 to 6.
    ''' </summary>
    Private Sub OPT_ShowSameAsParams_Used_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowSameAsParams_Used.Click
        Dim DoneWithGroup As Boolean
        Dim SinceLastHeader As Boolean
        Dim HeaderRow As Integer


        Dim j As Integer
        Dim i As Integer
        Dim CheckRowIndex As Integer

        With GRD_SpecificPipeChanges
            DoneWithGroup = False
            SinceLastHeader = False

            HeaderRow = 0
            For i = 0 To .Rows - 1
                ' The last row counts as a group end so the final group, which has no header after
                ' it, still gets checked.
                If .RowData(i) = notpartofrecset Or i = .Rows - 1 Then
                    ' The first header seen only opens a group. Every later header, and the last
                    ' row, closes the open group.
                    If Not SinceLastHeader Then
                        HeaderRow = i + 1
                        SinceLastHeader = True
                    Else
                        ' At the last row, the row itself belongs to the group. At a header, the
                        ' group stops at the row above it.
                        If (i = .Rows - 1) Then
                            CheckRowIndex = i
                        Else
                            CheckRowIndex = i - 1
                        End If
                        DoneWithGroup = True
                    End If

                End If

                If DoneWithGroup Then
                    For j = HeaderRow To CheckRowIndex
                        ' The tick in column 1 decides each row's visibility. A ticked row also
                        ' clears IsCollapsed on HeaderRow, the first row of its group.
                        If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, j, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked Then
                            .RowHidden((j)) = True
                        Else
                            .RowHidden((j)) = False
                            .IsCollapsed((HeaderRow)) = False
                        End If
                    Next

                    ' The header that closed this group opens the next one at the row after it.
                    HeaderRow = i + 1
                    SinceLastHeader = True
                    DoneWithGroup = False

                End If

            Next i


        End With
    End Sub

    ''' <summary>
    ''' Every click on the grid is passed to CommonControls.GridClickCheck with this grid.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GRD_SpecificPipeChanges.Click
        CommonControls.GridClickCheck(Me.GRD_SpecificPipeChanges)
    End Sub
End Class
