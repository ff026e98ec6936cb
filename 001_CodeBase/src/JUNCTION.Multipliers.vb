Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Partial Module JUNCTION

    ' Base area choices (BaseAreaType), as GlobalMod.BaseAreaTypeEnum.
    Private Enum solnModelAreaOptionsEnum
        bamUpstream = BaseAreaTypeEnum.baseareaUpstream
        bamDownstream = BaseAreaTypeEnum.baseareaDownstream
        bamUserDefinedArea = BaseAreaTypeEnum.baseareaUserArea
        bamUserDefinedDiameter = BaseAreaTypeEnum.baseareaUserDiameter
        bamUserEnter = BaseAreaTypeEnum.baseareaUpstreamReduced
        bamReducedDownstream = BaseAreaTypeEnum.baseareaDownstreamReduced
    End Enum

    ' Turbine operation modes.
    Private Enum solnTurbineTypeEnum
        trbnNone = 0
        trbnNormal = 1
        trbnStartup = 2
        trbnShutdown = 3
    End Enum

    ' Valve loss models given by a curve or a discharge coefficient.
    Private Enum solnJunctionEnum
        jncBarrel = 1
        jncUserCvCurve = 2
        jncWallDischargeCoefficient = 3
    End Enum

    ' Tank kinds.
    Private Enum solnTankTypeEnum
        tnkInfinite = 0
        tnkFinite = 1
        tnkFiniteClosed = 2
    End Enum

    ' RevisionHistory Module starts ------------------------------------------------------------
    '            249 12JUN96 bug 601 JctType Match and Labeling altered
    '            462 4MAY97 Removed adj from KcWeir
    '            472 12MAY97 JunctionLabel() replaced by call to UpbrJunction
    '            501 27MAY97 Delete label for "Access one-step changeovers"
    '            503 28MAY97 Changed WeirEditSpec & related routines to put @
    '                            key as function of flow not just flow
    '            505 28MAY97 Delete routines associated with WEDGE option
    '            593 7AUG97 bug 246 Program crashing when tank connected to
    '                            cond turbine. Linked to JctInfoArray, but fixed
    '                            WeirZ not returning value
    '            612 20AUG97 bug 246 restore errs call in WeirZ. Ensure r<>0 in Cipposz
    '            617 25AUG97 bug 248 SHIFT bad link, added SHIFT tank edits to both tank
    ' RevisionHistory Module ends --------------------------------------------------------------

    '  note: changes must be made to each solve module. Shell called from an .ocx for each 
    ' solution technique. Complier does not guarentee that code parts concerning common
    ' variables will be modified simultaniously. Therefore, must be done manually.


    ' RevisionHistory SOLVESHELL.bas starts ------------------------------------------------------------- 
    '   120 28MAY96 added Prelim values and Rerun
    '              7 May98 CR32 Green Book - Added Flowbrk for tank interface, cont
    '                   Ver 8.1
    ' RevisionHistory SOLVESHELL.bas ends --------------------------------------------------------------- 

    ' RevisionHistory GlobalCD.bas starts ------------------------------------------------------------- 
    '   217 27MAY96 added NERELMCHANGE IN PmpSysSolve
    '   510 2JUN97 bug 55, Limit pipe pressure & set vap when valve area < 0
    '                  bug 56, Issue message when upstream pressure > downstream when comp
    ' RevisionHistory GlobalCd.bas ends --------------------------------------------------------------- 


    ' RevisionHistory CD_JUNCTION.bas starts ---------------------------------------------------------
    '   501 27MAY97 Delete routines of Blank ("Access one-step"), Weir openings
    '                   & SHIFT options. Delete WeirZ-> returns Nothing for Weir Openings
    '745 18OCT97 bug 363 (CMTS 50). Mods to CTLVALVE and general layout
    '   860 12FEB98 CR98, HGL vs. HP plot
    '   CR135 Added LongitudinalVelocity so that Mach numbers can be calculated in Transition HydTrans 
    ' RevisionHistory CD_JUNCTION.bas ends -----------------------------------------------------------

    '------------------------------------------------------------------------------------------
    Public Function BaseAreaRatioSpecWindow(Optional ByRef SourceForm As iCommonJunctionForm = Nothing, Optional ByRef Junction As CJctCommon = Nothing, Optional ByRef Source As Integer = 0) As Single

        ' Returns the chosen base area divided by the reduced area of pipe 1. With Source = 0 the
        ' inputs come from SourceForm; otherwise they come from Junction, so the matching argument
        ' must be supplied.
        Dim BaseArea As Single
        Dim PipeDiameter As Single
        Dim CurPipeIndex As Integer
        Dim DownPipeIndex As Integer
        Dim UsrPipeOffset As Integer
        Dim BaseAreaType As Integer
        Dim UpPipeNumber As Integer
        Dim DownPipeNumber As Integer
        Dim DownPipeDiameter As Single
        Dim CurJct As CJctCommon
        Dim DownJct As CJctCommon

        If EXE_Mode Then On Error Resume Next

        BaseAreaRatioSpecWindow = 1.0#

        If Source = 0 Then
            CurJct = SourceForm.cFormJCTObj
            UpPipeNumber = CurJct.PipeNumber(1)
            DownPipeNumber = CurJct.PipeNumber(2)
            CurPipeIndex = PipeIndexFromTag(Math.Abs(UpPipeNumber))
            DownPipeIndex = PipeIndexFromTag(Math.Abs(DownPipeNumber))
            BaseAreaType = SourceForm.cCMB_BaseAreaType.AFTListSelectedValue
            CurJct = Nothing
        Else
            DownJct = Junction
            UpPipeNumber = DownJct.PipeNumber(1)
            DownPipeNumber = DownJct.PipeNumber(2)
            CurPipeIndex = PipeIndexFromTag(Math.Abs(UpPipeNumber))
            DownPipeIndex = PipeIndexFromTag(Math.Abs(DownPipeNumber))
            BaseAreaType = DownJct.SpecificJunctionType.BaseAreaType
            DownJct = Nothing
        End If
        ' Without pipe 1 the result stays 1. DownPipeDiameter and BaseArea hold areas here, not
        ' diameters.
        If (CurPipeIndex = 0) Then Exit Function
        DownPipeDiameter = PipeObj(CurPipeIndex).Area(GlobalMod.diaChangeEnum.diaInputReduced)

        BaseArea = DownPipeDiameter

        ' bamUpstream and bamUserEnter both leave the ratio at 1, since they use the same area as
        ' the denominator. bamDownstream and bamReducedDownstream both use the reduced area of
        ' pipe 2, and keep 1 when there is no pipe 2.
        Select Case BaseAreaType
            'bug 246, one comparison was accessing CurPipeIndex = value of 0, therefore,
            '          pipe diameter return no value due to indexing 0.
            Case solnModelAreaOptionsEnum.bamUpstream 'bae u/s Pipe
            Case solnModelAreaOptionsEnum.bamUserEnter '   bae u/s reduced Pipe
                BaseArea = PipeObj(CurPipeIndex).Area(GlobalMod.diaChangeEnum.diaInputReduced)
            Case solnModelAreaOptionsEnum.bamDownstream ' bae d/s full Pipe
                If DownPipeIndex > 0 Then BaseArea = PipeObj(DownPipeIndex).Area(GlobalMod.diaChangeEnum.diaInputReduced)
            Case solnModelAreaOptionsEnum.bamReducedDownstream ' bae d/s reduced Pipe
                If DownPipeIndex > 0 Then BaseArea = PipeObj(DownPipeIndex).Area(GlobalMod.diaChangeEnum.diaInputReduced)

            Case solnModelAreaOptionsEnum.bamUserDefinedArea '   bae User Base Area
                If Source = 0 Then
                    ' This entry is taken as an area and converted with the squared-unit factor.
                    BaseArea = CSingle(SourceForm.cTXT_UserBaseArea.Text, False, False) * Convert_To_Feet_Squared(SourceForm.cCMB_UserBaseAreaUnits.Text)
                Else
                    With Junction.SpecificJunctionType
                        BaseArea = .BaseAreaValue * Convert_To_Feet_Squared(.BaseAreaUnits)
                    End With
                End If
            Case solnModelAreaOptionsEnum.bamUserDefinedDiameter '   bae Calculated Base Area From User Diameter
                If Source = 0 Then
                    PipeDiameter = CSingle(SourceForm.cTXT_UserBaseArea.Text, False, False) * Convert_To_Feet(SourceForm.cCMB_UserBaseAreaUnits.Text)
                    ' 0.785398175 is pi/4, giving area from diameter. A 2 ft entry gives 3.1416
                    ' ft2, and against a pipe-1 area of 0.7854 ft2 the ratio is 4.
                    BaseArea = 0.785398175 * (PipeDiameter ^ 2)
                Else
                    With Junction.SpecificJunctionType
                        PipeDiameter = .BaseAreaValue * Convert_To_Feet(.BaseAreaUnits)
                        BaseArea = 0.785398175 * (PipeDiameter ^ 2)
                    End With
                End If
        End Select


        BaseAreaRatioSpecWindow = BaseArea / DownPipeDiameter

    End Function
    '------------------------------------------------------------------------------------------

    ' RevisionHistory CalcJctValve_K starts ----------------------------------------------------- 
    '   111 19MAR96 ensure Val_K>=0
    '   370 7AUG96 CR66, Add Loss Objects
    '       8May98 CR39, GreenBook, next version  AddedSuddenEnlargement
    '       27AUG98 - Added optional BaseAreaRatio argument to allow valves to be
    '                                 combined with fittings. The multiplier will be applied after
    '                                 the call to the AddLoss class
    ' RevisionHistory CalcJctValve_K ends -------------------------------------------------------- 

    'use where it's know that upstream pressure >= downstream pressure
    '  otherwise use CalcJctValve_K
    Public Function CalcJctValve_K(ByRef LossIndex As Integer, ByRef PipeDiameterFeet As Single, Optional ByRef localBaseAreaRatio As Single = 1.0#)

        ' Returns the valve K scaled to the base area as K × ratio². K = 2 with a ratio of 0.5
        ' gives 0.5. No loss item (LossIndex <= 0) and any negative K both give 0. No return type
        ' is declared, so under Option Strict Off the function returns Object.
        Dim MyAddLoss As CAddLoss
        Dim Val_K As Single
        Const DefaultPressureDrop = -1


        If LossIndex > 0 Then
            MyAddLoss = AddLossMgr.AddLossItem(LossIndex)
            Val_K = MyAddLoss.CalcLossForItem(-1, PipeDiameterFeet, GetSpecialOutputFlags(3, False))
        Else
            Val_K = DefaultPressureDrop
        End If

        If Val_K < 0 Then
            CalcJctValve_K = 0
        Else
            CalcJctValve_K = Val_K * System.Math.Pow(localBaseAreaRatio, 2)
        End If
    End Function
    '------------------------------------------------------------------------------------------
    ' RevisionHistory GetBaseAreaRatioSpecWindows starts ----------------------------------------------

    '   9JAN95 created
    '-----------------------------------------------------------------------------------

    '  When called from a Specific Junction window, this routine
    '  will recalculate the current baseAreaRatio. If the junction
    '  is changing type, call this routine with JctPrevType set
    '  to the former JctType.
    '  Otherwise, set JctPrevType = JctCurType

    ' RevisionHistory GetBaseAreaRatioSpecWindows ends ------------------------------------------------

    Public Function GetBaseAreaRatioSpecWindow(ByRef SpecForm As iCommonJunctionForm, ByRef UpPipeIndex As Integer, ByRef DownPipeIndex As Integer) As Single

        ' Ratio of the chosen base area to the full input area of the upstream pipe, read from the
        ' form's base-area controls. Each case checks indexes and areas before dividing, and when
        ' a check fails the ratio stays 1.
        Dim UpPipeDiameterRatio As Single
        Dim DownPipeDiameter As Single
        Dim UserPipeDiameter As Single
        Dim UsrPipeOffset As Single
        Dim UserBaseArea As Single

        GetBaseAreaRatioSpecWindow = 1.0#

        Select Case SpecForm.cCMB_BaseAreaType.AFTListSelectedValue
            Case solnModelAreaOptionsEnum.bamUpstream '   bae u/s Pipe
            ' Reduced over full area of the same pipe: 0.5 ft2 reduced in a 1 ft2 pipe gives 0.5.
            ' Here the denominator is the full upstream area, whereas BaseAreaRatioSpecWindow
            ' divides by the reduced one.
            Case solnModelAreaOptionsEnum.bamUserEnter '   bae reduced u/s diam
                If UpPipeIndex > 0 AndAlso PipeObj(UpPipeIndex).Area(GlobalMod.diaChangeEnum.diaInputReduced) > 0 Then
                    GetBaseAreaRatioSpecWindow = PipeObj(UpPipeIndex).Area(GlobalMod.diaChangeEnum.diaInputReduced) / PipeObj(UpPipeIndex).Area(GlobalMod.diaChangeEnum.diaInput)
                End If
            Case solnModelAreaOptionsEnum.bamDownstream '   bae d/s diam
                If (UpPipeIndex > 0 And DownPipeIndex > 0) AndAlso (PipeObj(UpPipeIndex).Area(GlobalMod.diaChangeEnum.diaInput) > 0 And PipeObj(DownPipeIndex).Area(GlobalMod.diaChangeEnum.diaInput) > 0) Then
                    GetBaseAreaRatioSpecWindow = PipeObj(DownPipeIndex).Area(GlobalMod.diaChangeEnum.diaInput) / PipeObj(UpPipeIndex).Area(GlobalMod.diaChangeEnum.diaInput)
                End If
            Case solnModelAreaOptionsEnum.bamReducedDownstream '   bae reduced d/s diam
                If (UpPipeIndex > 0 And DownPipeIndex > 0) AndAlso (PipeObj(UpPipeIndex).Area(GlobalMod.diaChangeEnum.diaInputReduced) > 0 And PipeObj(DownPipeIndex).Area(GlobalMod.diaChangeEnum.diaInputReduced) > 0) Then
                    GetBaseAreaRatioSpecWindow = PipeObj(DownPipeIndex).Area(GlobalMod.diaChangeEnum.diaInputReduced) / PipeObj(UpPipeIndex).Area(GlobalMod.diaChangeEnum.diaInput)
                End If
            Case solnModelAreaOptionsEnum.bamUserDefinedDiameter ' User Base Area
                If UpPipeIndex > 0 AndAlso PipeObj(UpPipeIndex).Area(GlobalMod.diaChangeEnum.diaInput) > 0 Then
                    ' UserPipeDiameter holds an area here, because the entry is converted with the
                    ' squared-unit factor.
                    UserPipeDiameter = CSingle(SpecForm.cTXT_UserBaseArea.Text, False, False) * Convert_To_Feet_Squared(SpecForm.cCMB_UserBaseAreaUnits.Text)
                    GetBaseAreaRatioSpecWindow = UserPipeDiameter / PipeObj(UpPipeIndex).Area(GlobalMod.diaChangeEnum.diaInput)
                End If
            Case solnModelAreaOptionsEnum.bamUserDefinedArea ' Base Area from User Diameter
                If UpPipeIndex > 0 AndAlso PipeObj(UpPipeIndex).Area(GlobalMod.diaChangeEnum.diaInput) > 0 Then
                    UserPipeDiameter = CSingle(SpecForm.cTXT_UserBaseArea.Text, False, False) * Convert_To_Feet(SpecForm.cCMB_UserBaseAreaUnits.Text)
                    UserBaseArea = 0.785398175 * (UserPipeDiameter ^ 2)
                    GetBaseAreaRatioSpecWindow = UserBaseArea / PipeObj(UpPipeIndex).Area(GlobalMod.diaChangeEnum.diaInput)
                End If
        End Select


    End Function

    Public Function GetAddLossIndexFromF6ID(ByRef AddLossID As Integer) As Integer

    End Function

    ''' <summary>
    ''' Pastes tab-separated clipboard text into the grid starting at the current cell. Empty or
    ''' whitespace-only clipboard text does nothing.
    ''' </summary>
    Public Sub SpecWindowPasteMultipliers(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)

        ' RevisionHistory SpecWindowPaste starts ----------------------------------------------
        '   415 15AUG96 When ctrl-V is pressed, pastes "wraparound"
        '        13MAR07 Corrected initial y-size of m_HeadLabels to equal Max_Pad_Cols
        ' RevisionHistory SpecWindowPaste ends -----------------------------------------------

        Dim NewRow, LenOld As Integer
        Dim iTab As Integer
        Dim NumPasteCols As Integer
        Dim NumPasteRows As Integer
        Dim ClipText As String
        Dim FirstRowText As String
        Dim CarriageSearch As String
        Dim TabSearch As String


        Err.Clear()

        ClipText = My.Computer.Clipboard.GetText
        ClipText = ClipText.TrimEnd

        If Len(ClipText) = 0 Then '  no clip range
            Exit Sub
        End If

        ' Trim has removed any trailing line break, so one is always added back. Every row then
        ' ends in a CR, and the CR count equals the row count: "1<tab>2<crlf>3<tab>4" counts 2
        ' rows.
        If Right(ClipText, 2) <> vbCrLf Then 'clipboard does not end with crlf
            ClipText = ClipText & vbCrLf
        End If

        CarriageSearch = vbCr ' search for <cr> to calcluate the number of rows to be pasted
        NumPasteRows = CountCharacterOccurence(ClipText, CarriageSearch)

        'go to one past the top (or one beyond the headings) and one left of the fixed
        With Grid1
            ' Pasting starts at the current cell, moved out of the fixed heading row and
            ' row-number column if needed.
            If .Row < .FixedRows Then .Row = .FixedRows
            If .Col < .FixedCols Then .Col = .FixedCols
        End With 'Grid1

        'check for sufficient rows in the grid. If not enough, reduce the numpaste rows
        If Grid1.Row + NumPasteRows > Grid1.Rows Then NumPasteRows = Grid1.Rows - Grid1.Row

        ' Rows beyond the bottom of the grid were dropped silently just above, but too many
        ' columns cancels the whole paste. Row is at most Rows - 1, so at least one row is pasted.
        ' InStr cannot return 0 here because a CR was appended.
        iTab = InStr(ClipText, vbCr)
        FirstRowText = Left(ClipText, iTab - 1)  'have first row up to the carriage return
        TabSearch = vbTab ' search for <tab> to calcluate the number of cols to be pasted
        ' The column count comes from the first row only, as tabs + 1, so "a<tab>b<tab>c" is 3
        ' columns. Later rows with more cells are not checked.
        NumPasteCols = CountCharacterOccurence(FirstRowText, TabSearch) + 1
        If Grid1.Col + NumPasteCols - 1 > Grid1.Cols - 1 Then 'this could be added (make it wrap or add more columns)
            MsgBox("The clipboard has more columns than the grid where it is being pasted. Please reselect the data to paste.", MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        With Grid1

            ' The selection is sized to the clipboard block so the Clip assignment fills exactly
            ' those cells.
            .Select(.Row, .Col, .Row + NumPasteRows - 1, .Col + NumPasteCols - 1)
            .Clip = ClipText
            RemoveNonNumericInGrid(Grid1, -1, -1)

            'by pastng into the leftmost col, we have eliminated BaseAreaVariable name changes

            'display the grid from the top left  and with no selecton
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
            .FinishEditing(True)
        End With

    End Sub

    ''' <summary>
    ''' Prompts for one time offset and adds it to each value in column 1, from row 1 down to the
    ''' first empty cell. Rows below a blank are left alone.
    ''' </summary>
    Public Sub SpecWindowAddTimeOffset(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ThisForm As Form)

        ' RevisionHistory SpecWindowAddTimeOffsetForSCADA starts (from SpecWindowMultiplierScale) ----------------------------------------------
        '    10JUN96 Pad window when condturbine page shows
        '    413 9AUG96 Put in upper and lower bounds on formulae
        '    412 12Aug96 Add time data for SCADA support
        ' RevisionHistory SpecWindowMultiplierScale ends -----------------------------------------------

        Dim TempForm As Form
        Dim RowMult As Single
        Dim Row As Integer

        Err.Clear()

        Cursor.Current = Cursors.Default

        TempForm = New NameForm
        TempForm.Text = "Time Offset"
        DirectCast(TempForm, NameForm).LBL_Header.Text = "Time Offset (" & ParameterData.PreferredUnits(24) & "):"

        Cursor.Current = Cursors.Default
        TempForm.ShowDialog()

        ' On Cancel or empty input RowMult stays 0, so the loop below still runs and rewrites
        ' column 1 through CSingle with nothing added.
        If TempForm.DialogResult = System.Windows.Forms.DialogResult.OK AndAlso
            Len(DirectCast(TempForm, NameForm).TXT_Name.Text) > 0 Then
            RowMult = CSingle(DirectCast(TempForm, NameForm).TXT_Name.Text, False, False)
        End If

        Cursor.Current = Cursors.Default
        With Grid1
            For Row = 1 To .Rows - 1
                If Len(.get_TextMatrix(Row, 1)) > 0 Then
                    .set_TextMatrix(Row, 1, CSingle(.get_TextMatrix(Row, 1), False, False) + RowMult)
                Else
                    Exit For
                End If
            Next
        End With

        TempForm.Dispose()
        TempForm = Nothing
    End Sub
    '-----------------------------------------------------------------------------------

    Public Sub SpecWindowCopyMultipliers(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, Optional ByRef SelectFixedColumn As Boolean = False, Optional ByRef SelectFixedRow As Boolean = False)

        ' RevisionHistory SpecWindowCopy starts ----------------------------------------------
        '   nn- 2/27 Creating file
        '     354 24JUN96 CompFrm copy - only copy selected
        '   420 15AUG96 Only copy visible stuff
        '               31JAN18 Added Optional Arguments for Fixed Columns
        ' RevisionHistory SpecWindowCopy ends -----------------------------------------------

        Dim CopyText As String
        ' Copies the grid body as tab-separated text. The heading row is included only when
        ' SelectFixedRow is set, and the row-number column only when SelectFixedColumn is set.
        Dim ColumnIndex As Integer
        Dim FirstColumn As Integer
        Dim RowIndex As Integer
        Dim FirstRow As Integer


        Err.Clear()

        If SelectFixedColumn = True Then
            FirstColumn = 0
        Else
            FirstColumn = 1
        End If

        If SelectFixedRow = True Then
            FirstRow = 0
        Else
            FirstRow = 1
        End If

        With Grid1
            If FirstRow = 0 Then

                CopyText = Non_vbCrLf_String(.get_TextMatrix(0, FirstColumn))
                For ColumnIndex = FirstColumn + 1 To .Cols - 1
                    CopyText = CopyText & vbTab & Non_vbCrLf_String(.get_TextMatrix(0, ColumnIndex))
                Next ColumnIndex
                ' The heading line ends in a lone CR rather than CR LF, and is placed ahead of the
                ' selection's Clip text.
                CopyText = CopyText & vbCr ' to so multi-header text is not at the same point of sheet

            Else
                CopyText = ""
            End If

            ' The body always runs from row 1 to the last row and column, whatever the user had
            ' selected.
            .Select(1, FirstColumn, .Rows - 1, .Cols - 1)

            'otherwise, an invalid clipboard format fatal error occurs in Clipboard.SetText
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(CopyText & .Clip)


            ' Resets the current cell and scrolls home, so the whole-grid selection made for
            ' copying is not left on screen.
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1


        End With 'Grid1

    End Sub

    ''' <summary>
    ''' Asks for a file and its format, loads it into the grid across all columns, then runs
    ''' RemoveNonNumericInGrid over the result.
    ''' </summary>
    Public Sub SpecWindowImportMultipliers(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, Optional ByRef HelpID As Integer = 0)

        ' RevisionHistory SpecWindowImport starts ----------------------------------------------
        '   nn 3/10 4/11  creating file through stepping into and removing Form
        '        22MAY07 Added pad cell borders
        '        28Sep08 Import procedure now loads Ignore Initial Rows settings from global variables
        ' RevisionHistory SpecWindowImport ends -----------------------------------------------

        Dim SaveName As String
        Dim ImportFileList As String
        Dim ImportFileName As String


        Dim NumFirstSkipLines As Integer
        Dim IgnoreFirstLine As Boolean
        Dim Separator As Integer

        Dim Col, ColStrCount As Integer 'column and position in the column list
        Dim DialogResult As System.Windows.Forms.DialogResult
        Dim TitleForm As DataFormatForm

        Err.Clear()

        'Confirm File Name wanted from user
        With GlobalMod.FORMMDI.CMDialogOpen
            .ReadOnlyChecked = False
            .CheckFileExists = True
            .ShowHelp = True
            .Title = "Import File"
            .Filter = "All (*.*)|*.*|Text (*.txt)|*.txt|Data (*.dat)|*.dat|CSV (*.csv)|*.csv" 'can import any text file
            .FilterIndex = 1
            .FileName = "*.*"
            DialogResult = .ShowDialog
        End With

        ' Cancel is checked before Err, so closing the dialog never shows an error message.
        If DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub

        If Err.Number <> 0 Then
            SaveName = "The following error occurred while opening file:" & vbCrLf & vbCrLf
            SaveName = SaveName & Space(6) & CMDialogErrorCheck(Err.Number)
            MsgBox(SaveName, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        If EXE_Mode Then On Error Resume Next

        ImportFileName = GlobalMod.FORMMDI.CMDialogOpen.FileName  ' return open file name
        ImportFileList = ""
        ColStrCount = 1

        ' The headings of columns 1 onward are joined with ", " and passed to the format dialog.
        ImportFileList = Grid1.get_TextMatrix(0, 1)

        For Col = 2 To Grid1.Cols - 1
            ImportFileList = ImportFileList & ", " & Grid1.get_TextMatrix(0, Col)

        Next Col

        ImportFileList = Clean_String(ImportFileList)
        TitleForm = New DataFormatForm

        TitleForm.ShowPumpFormat(ImportFileName, ImportFileList)

        TitleForm.ShowDialog()

        If TitleForm.DialogResult = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        Else

            ' Separator and IgnoreFirstLine are read only after OK; on Cancel the grid is not
            ' touched.
            Separator = TitleForm.Separator
            IgnoreFirstLine = TitleForm.IgnoreFirstLine

        End If

        'this runs the import within the grid to import new data
        ImportRawDataFromFile(Grid1, ImportFileName, 0, Separator, IgnoreFirstLine, -1, Grid1.Cols - 1, -1, -1, -1)
        RemoveNonNumericInGrid(Grid1, -1, -1)


    End Sub


    ''' <summary>
    ''' Rewrites column MultCol from the values in column MultVal, dividing each by the value in the
    ''' row marked with multiplier 1. BaseText is used only in the error message.
    ''' </summary>
    Public Sub SpecWindowMultiplierScale(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, Optional ByRef BaseText As String = "cost", Optional ByRef MultCol As Integer = 2, Optional ByRef MultVal As Integer = 3)
        Const BaseVal = -1000000.0!

        Dim BaseRowIndex As Integer
        Dim LocalMultCol As Integer
        Dim ErrorText As String
        Dim row As Integer
        Dim BaseCost As Single
        Dim localmult As Single
        Dim LocalString As String

        With Grid1

            ' Starts one below the -1000000 sentinel, so the test after the scan means "no base
            ' row found". A base cost that itself parses below -1000000 is reported the same way.
            BaseCost = BaseVal - 1

            For row = 1 To .Rows - 1 'currently there is only one header

                'scan down the CostCol to look for the '1'
                LocalMultCol = MultCol
                ' The base row is the first row whose multiplier cell is exactly the text "1".
                ' Under Option Compare Text this is a string match, so "1.0" or " 1" does not
                ' qualify. A row holding "1" with an empty cost is passed over and the scan goes
                ' on.
                If .get_TextMatrix(row, LocalMultCol) = "1" Then
                    'if found row with Mult '1',then check cost in same row for a value,
                    'this will be the base cost
                    LocalMultCol = MultVal
                    If Len(.get_TextMatrix(row, LocalMultCol)) > 0 AndAlso CSingle(.get_TextMatrix(row, LocalMultCol), False, False) <> 0 Then
                        BaseCost = CSingle(.get_TextMatrix(row, LocalMultCol), False, False)
                        BaseRowIndex = row
                        Exit For
                    End If
                End If

            Next row

            'if not, give an error message
            If BaseCost < BaseVal Then
                ErrorText = "No base " & BaseText & " found. Cannot calculate multipliers."
                ErrorText = ErrorText & vbNewLine & vbNewLine
                ErrorText = ErrorText & "To calculate multipliers, a base " & BaseText & " is obtained from the table row which has a multiplier of '1'"
                ErrorText = ErrorText & " in the Multiplier column and a non-zero " & BaseText & " in the adjacent " & BaseText & " column."
                MsgBox(ErrorText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
            Else
                'take the base costs and divide into the cost values

                For row = 1 To .Rows - 1

                    ' The base row keeps its "1" and is not recomputed from its own cost.
                    If row = BaseRowIndex Then Continue For

                    LocalMultCol = MultVal
                    LocalString = .get_TextMatrix(row, LocalMultCol)
                    If Len(LocalString) > 0 Then
                        ' Multiplier = row cost / base cost. With a base of 300, a cost of 100
                        ' gives 0.33333 and 600 gives 2.00; the format keeps 2 to 5 decimals. Rows
                        ' with an empty cost keep their old multiplier.
                        localmult = CSingle(LocalString, False, False) / BaseCost
                        LocalMultCol = MultCol
                        .set_TextMatrix(row, LocalMultCol, Format(localmult, "#####0.00###"))
                    End If

                Next row
            End If

        End With 'Grid1


    End Sub

    Public Function SpecWindowIDFromNominalDiameter() As Single

        SpecWindowIDFromNominalDiameter = 1.0#

    End Function

    Public Sub SpecWindowLoadMultiplierHeaders(ByRef SourceForm As iSpecWinOptimization, Optional ByRef ShowOptionalColumn As Boolean = True, Optional ByRef OptionalColumnHeader As String = "", Optional ByRef ShowCdA As Boolean = True, Optional ByRef ShowCvData As Boolean = False, Optional ByVal IsCvType As Boolean = False, Optional ByVal LocalJctType As Integer = 0)

        '         RevisionHistory SpecWindowLoadMultiplierHeaders starts ---------------------------------------------  
        '    447 11NOV96 Created base CdA header label. Varies by junction type
        '                    Active label for flow corrected. Remove all in remove form
        '########CR133 23-Jan-2006 Added resizing of column widths and pad-table type change handling
        '########                     Removed Active Label handling
        '######## 07 Feb 08: Modified code for allowing resizing of columns when PadTableType is set to Generic
        '    ########    20071021:
        '    ########        a. Changed "ConvertMeasureToPreferredUnits" to "ConvertMeasureMultipleFromSIOrUS"
        '    ########        b. Changed "PreferredUnits?" into "m_Unit?Preferred"
        '20070530 Added option not to show CdA for C1 (JctType 2 jncEnlargeLossDecreasing)
        '26April07 Renamed subroutine to Spec WinDowLoadMultiplierHeaders
        '20130826 Moved "PadTableType" function to CCOLUMNHEADER.VB, Function converted to "ConvertPadTypeToTableType"
        '15Apr2014 Corrected typo in the case statement to check LocalJctType = solnJunctionEnum.jncWallDischargeCoefficient 
        ' RevisionHistory SpecWindowLoadMultiplierHeaders ends ----------------------------------------------
        Dim Row As Integer
        ' Nothing is changed unless automated sizing is used somewhere in the model.
        If IsAutomatedSizingUsedAny() Then
            With SourceForm.cGRD_LossMultiplier

                'resetting col count before setting any column headers, 
                'this will add rows depending on the number of different contraction types
                .Cols = 6

                ' Cols was just reset to 6, dropping any columns 6 to 9 left from an earlier call.
                ' They come back only when ShowCvData is set.
                If ShowCvData Then

                    .Cols = 10
                    .set_ColHidden(6, False)
                    .set_ColHidden(7, False)
                    .set_ColHidden(8, False)
                    .set_ColHidden(9, False)
                End If

                If ShowCdA Then
                    .set_ColHidden(4, False)
                    .set_ColHidden(5, False)
                Else
                    .set_ColHidden(4, True)
                    .set_ColHidden(5, True)
                End If

                If ShowOptionalColumn Then
                    .set_ColHidden(3, False)
                Else
                    .set_ColHidden(3, True)
                End If


                .set_TextMatrix(0, 1, "Diameter")
                .set_TextMatrix(0, 2, "Loss Mult.")

                Select Case LocalJctType
                    Case solnJunctionEnum.jncBarrel, solnJunctionEnum.jncUserCvCurve
                        ' The Xt/FL/ID headings need all three of: a barrel or user Cv curve
                        ' junction, IsCvType and ShowCvData. Every other combination gets the CdA
                        ' headings.
                        If IsCvType And ShowCvData Then
                            .set_TextMatrix(0, 4, "Xt Mult.")
                            .set_TextMatrix(0, 5, "Xt")
                            .set_TextMatrix(0, 6, "FL Mult.")
                            .set_TextMatrix(0, 7, "FL")
                            .set_TextMatrix(0, 8, "ID Mult.")
                            .set_TextMatrix(0, 9, "ID")
                        Else
                            .set_TextMatrix(0, 4, "CdA Mult.")
                            .set_TextMatrix(0, 5, "CdA")
                        End If
                    Case solnJunctionEnum.jncWallDischargeCoefficient
                        .set_TextMatrix(0, 4, "CdA Mult.")
                        .set_TextMatrix(0, 5, "CdA")
                    Case Else
                        .set_TextMatrix(0, 4, "CdA Mult.")
                        .set_TextMatrix(0, 5, "CdA")
                End Select

                For Row = 1 To .Rows - 1
                    .set_TextMatrix(Row, 0, ToSTR(Row))
                Next Row

                SetGridColAlignment(SourceForm.cGRD_LossMultiplier, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)

                ' Row is used as a column index here. Every column from 1 on gets right alignment
                ' and width 55.
                For Row = 1 To .Cols - 1
                    SetGridColAlignment(SourceForm.cGRD_LossMultiplier, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, Row, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                    .set_ColWidth(Row, 55)
                Next Row

                ' Column 3 gets OptionalColumnHeader whenever the optional column or CdA is shown,
                ' even when column 3 itself is hidden.
                If ShowOptionalColumn Or ShowCdA Then
                    .set_TextMatrix(0, 3, OptionalColumnHeader)
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, 1, 3, .Rows - 1, 3) = OptionalColor
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, 1, 5, .Rows - 1, 5) = OptionalColor
                    If ShowCvData Then
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, 1, 7, .Rows - 1, 7) = OptionalColor
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, 1, 9, .Rows - 1, 9) = OptionalColor
                    End If
                    ' Shades whichever column is last, which is 5 or 9 with the counts set above,
                    ' so changing Cols moves this shading.
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, 1, .Cols - 1, .Rows - 1, .Cols - 1) = OptionalColor
                    SourceForm.cLBL_OptionalColor.BackColor = OptionalColor
                    SourceForm.cLBL_OptionalColor.Visible = True
                Else
                    SourceForm.cLBL_OptionalColor.Visible = False
                End If

                '########CR133 23-Jan-2006 Added resizing of width for all columns
                .AutoSize(0)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Any other TankType returns Nothing, not an empty string.
    ''' </summary>
    Public Function GetTankTypeText(ByRef TankType As Integer) As String
        Select Case TankType
            Case solnTankTypeEnum.tnkInfinite
                GetTankTypeText = "Infinite"
            Case solnTankTypeEnum.tnkFinite
                GetTankTypeText = "Finite Open"
            Case solnTankTypeEnum.tnkFiniteClosed
                GetTankTypeText = "Finite Closed"
        End Select
    End Function

    ''' <summary>
    ''' Counts junctions 1 to MaxJctIndex whose OptimizeFlag is at or above optlevelCostReportOnly,
    ''' so the count depends on the enum order. It is always 0 when cost calculation is off.
    ''' </summary>
    Public Function NumJunctionsWithCostSelected() As Integer

        Dim RowIndex As Integer
        Dim NumOpt As Integer

        If FORMMDI.costcalcMode = GlobalMod.costcalcmodeEnum.costcalcDoNotCalc Then
            NumJunctionsWithCostSelected = 0
            Exit Function
        End If

        NumOpt = 0
        For RowIndex = 1 To MaxJctIndex
            If JctObj(RowIndex).SpecificJunctionType.OptimizeFlag >= optlevelEnum.optlevelCostReportOnly Then
                NumOpt = NumOpt + 1
            End If
        Next RowIndex
        NumJunctionsWithCostSelected = NumOpt

    End Function

    Public Function GetWeirTypeText(ByVal LocalWeirType As GlobalMod.WeirTypeEnum) As String

        Select Case LocalWeirType
            Case GlobalMod.WeirTypeEnum.RectangularSharp
                GetWeirTypeText = "Rectangular Sharp-Crested"
            Case GlobalMod.WeirTypeEnum.VNotchSharp
                GetWeirTypeText = "V-Notch Sharp-Crested"
            Case GlobalMod.WeirTypeEnum.Cipolletti
                GetWeirTypeText = "Cipolletti (1:4 ratio)"
            Case GlobalMod.WeirTypeEnum.BroadCrested
                GetWeirTypeText = "Broad-Crested"
            Case Else
                GetWeirTypeText = ""
        End Select

    End Function

    ''' <summary>
    ''' Any other Index returns Nothing, not an empty string.
    ''' </summary>
    Public Function GetTurbineModelText(ByRef Index As Integer) As String
        Select Case Index
            Case solnTurbineTypeEnum.trbnStartup
                GetTurbineModelText = "Startup - Initial Speed is Zero"
            Case solnTurbineTypeEnum.trbnShutdown
                GetTurbineModelText = "Shutdown - Initial Speed is Specified"
            Case solnTurbineTypeEnum.trbnNormal
                GetTurbineModelText = "Normal - Gates May Open or Close"
            Case solnTurbineTypeEnum.trbnNone
                GetTurbineModelText = "None"
        End Select
    End Function

    ''' <summary>
    ''' Any other value returns Nothing, unlike GetWeirTypeText, which returns an empty string.
    ''' </summary>
    Public Function GetWeirEquationText(ByVal LocalWeirEquation As GlobalMod.WeirEquationEnum) As String
        Select Case LocalWeirEquation
            Case GlobalMod.WeirEquationEnum.KindsvaterCarter
                GetWeirEquationText = "Kindsvater-Carter"
            Case GlobalMod.WeirEquationEnum.Francis
                GetWeirEquationText = "Francis"
        End Select
    End Function

    ''' <summary>
    ''' Returns the first index 0 to 4 whose text matches under any of the three headings, or -1
    ''' when none does. Option Compare Text makes the match case-insensitive, and the heading that
    ''' matched is not returned.
    ''' </summary>
    Public Function GetFlowTypeFromText(ByVal FlowTypeText As String) As Integer

        'this routine searches all possible returns
        Dim CountHead As Integer, CountIndex As Integer

        GetFlowTypeFromText = -1
        For CountHead = 0 To 2
            For CountIndex = 0 To 4
                If FlowParameterText(CountIndex, CountHead) = FlowTypeText Then
                    GetFlowTypeFromText = CountIndex
                    Exit Function
                End If
            Next CountIndex
        Next CountHead

    End Function

End Module
