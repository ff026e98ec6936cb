Option Explicit On

#Region "Imports"
Imports System.Windows.Forms
Imports CodeBase.GlobalConstants
Imports CodeBase.CommonConstants
Imports CodeBase.GlobalMod
Imports CodeBase.CommonControls
Imports CodeBase.SpecWindows
Imports CodeBase.CommonStrings
Imports CodeBase.COMPDATA

#End Region
''' <summary>
''' Dialog that builds a Cv (or Kv) vs. open percent table and, unless opened for open percent only,
''' a Cv vs. time table derived from it. Only BTN_Transfer_Click returns OK.
''' </summary>
Public Class CalcCvVsTime

#Region "Variables"

    ''' <summary>
    ''' nRow and n are shared loop counters. A method looping on one must not call another method
    ''' that loops on the same field.
    ''' </summary>
    Private nRow As Integer
    Private EndCol As Integer
    Private n As Integer
    Private MultVal() As Single
    Private MaxPercent As Single
    ''' <summary>
    ''' In Transferred mode this is the last non-blank Cv. In User Defined mode it is the largest Cv
    ''' in the table.
    ''' </summary>
    Private FullOpenCv As Single
    Private PercentDataImported As Boolean
    ''' <summary>
    ''' 0 selects Cv labels and 7 selects Kv. Any other value leaves the value headers blank and
    ''' shows no graph.
    ''' </summary>
    Private LocalCvOrKv As Integer
    ''' <summary>
    ''' Friend, so other code in the assembly can read the tables after the dialog closes.
    ''' </summary>
    Friend LocalPctOpen As New CRawDataSet
    Friend LocalCvVsTime As New CRawDataSet
    ''' <summary>
    ''' Set by the edit buttons before the shared context menu opens.
    ''' </summary>
    Private GridEditButton As grideditEnum
    Private LocalOpenPctOnly As Boolean

#End Region

#Region "Methods"

    ''' <summary>
    ''' cvtimeBoth leaves both transient options enabled, with Opening preselected.
    ''' </summary>
    Friend Enum cvtimeTypeEnum
        cvtimeBoth
        cvtimeClosing
        cvtimeOpening
    End Enum

    ''' <summary>
    ''' Loss coefficient the calculator works in (LocalCvOrKv): 0 Cv, 7 Kv.
    ''' </summary>
    Friend Enum cvtimeKvOrCvEnum
        cvtimeCv = 0
        cvtimeKv = 7
    End Enum

    Friend Enum grideditEnum
        grideditCvVsOpenPct
        grideditCvVsTime
    End Enum

    Friend Enum graphtypeEnum
        graphtypeCvVsOpenPercent
        graphtypeCvVsTime
    End Enum

    ''' <summary>
    ''' Row headers are 1-based point numbers, matching the data row n used when the grids are
    ''' filled. The time header uses the same preferred-units entry as the time labels so the two
    ''' agree.
    ''' </summary>
    Friend Function SetCvVsTimeGridHeaders()

        With GRD_CvVsTime
            'Set up the column labels and sizes for the GRD_CvVsTime.

            For nRow = 1 To .Rows - 1
                .TextMatrix(nRow, 0) = CStr(nRow)
            Next nRow

            SizeGridGeneric(GRD_CvVsTime, 10, 0, False, False)
            .ColWidth(1) = 70
            .ColWidth(2) = 70
            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom

            .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
            .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")"
            Select Case LocalCvOrKv
                Case 0  'cvCv
                    .TextMatrix(0, 2) = "Cv"
                Case 7  'cvKv
                    .TextMatrix(0, 2) = "Kv"
            End Select

            SizeGridGeneric(GRD_CvVsTime, 10, 0, False, False)

        End With

    End Function

    Friend Function SetCvVsOpenPercentGridHeaders()

        With GRD_CvVsOpenPercent

            'Set up the column labels and sizes for the GRD_CvVsOpenPercent.

            For nRow = 1 To .Rows - 1
                .TextMatrix(nRow, 0) = CStr(nRow)
            Next nRow

            SizeGridGeneric(GRD_CvVsOpenPercent, 10, 0, False, False)
            .ColWidth(1) = 70
            .ColWidth(2) = 70
            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom

            .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
            .TextMatrix(0, 1) = "Open Pct."
            Select Case LocalCvOrKv
                Case 0  'cvCv
                    .TextMatrix(0, 2) = "Cv"
                Case 7  'cvKv
                    .TextMatrix(0, 2) = "Kv"
            End Select

            SizeGridGeneric(GRD_CvVsOpenPercent, 10, 0, False, False)

        End With

    End Function

    ''' <summary>
    ''' Must run before the form is shown, because the Load handler sets focus from the option
    ''' checked here. When OpenPctOnly is True, OriginalPctOpen and TransientType are not used.
    ''' </summary>
    Friend Sub SetUpFormBeforeLoad(ByRef CvOrKv As Integer, _
        Optional ByRef OriginalPctOpen As CRawDataSet = Nothing, _
        Optional ByRef OpenPctOnly As Boolean = False, _
        Optional ByVal TransientType As CalcCvVsTime.cvtimeTypeEnum = CalcCvVsTime.cvtimeTypeEnum.cvtimeBoth)

        LocalCvOrKv = CvOrKv
        ' Must be set before any OPT_Type option is checked below, because
        ' OPT_Type_UserDefined_CheckedChanged reads it to decide whether the full-open Cv box is
        ' shown.
        LocalOpenPctOnly = OpenPctOnly
        With GRD_CvVsOpenPercent
            .Clear()
            .Cols = 3
            SetGridMaxRows(GRD_CvVsOpenPercent, 1)
            SetCvVsOpenPercentGridHeaders()
        End With

        If OpenPctOnly = False Then
            'Cv vs. Time will also
            'be created.
            Me.Text = "Create Cv vs. Time From Open Percent"
            With GRD_CvVsTime
                .Clear()
                .Cols = 3
                SetGridMaxRows(GRD_CvVsTime, 1)
                SetCvVsTimeGridHeaders()
            End With

            LBL_TimeUnits.Text = "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")"
            LBL_TimeIncUnits.Text = "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")"
            '----------------------------------------------------------------------------------------------------
            'Set up transient type based on the transient type passed in by the calling form.
            'If the type passed in is "Closing" or "Opening" only that type is displayed
            'and selected.  If the type passed in was "Both", neither type is disabled
            'and the opening type is selected.
            'So, when "Both" is passed in, the user may select either closing or opening.
            If TransientType = CalcCvVsTime.cvtimeTypeEnum.cvtimeClosing Then
                ' Checking a transient option fires ClearCvVsTimeGrid through its CheckedChanged
                ' handler, so GRD_CvVsTime must already be set up above.
                OPT_Transient_Closing.Checked = True
                OPT_Transient_Opening.Enabled = False
            ElseIf TransientType = CalcCvVsTime.cvtimeTypeEnum.cvtimeOpening Then
                OPT_Transient_Opening.Checked = True
                OPT_Transient_Closing.Enabled = False
            Else
                OPT_Transient_Opening.Checked = True
            End If
          
            FRM_CvTimeControls.Visible = True

            If OriginalPctOpen Is Nothing Then
                PercentDataImported = False
                'Enables/disables the appropriate controls.
                BTN_EditPctOpenGrid.Enabled = True
                PIC_EditPctOpenGrid.Enabled = True
                OPT_Type_Transferred.Enabled = False
                OPT_Type_Linear.Enabled = True
                OPT_Type_EqualPercentage.Enabled = True
                OPT_Type_UserDefined.Checked = True
                OPT_Type_UserDefined.Enabled = True

            Else
                'Else, the percent open data was imported from another form,
                'then populate the table with that data.

                PercentDataImported = True
                LocalPctOpen.CopyMeFrom(OriginalPctOpen)

                'Enables/disables the appropriate controls.
                OPT_Type_Transferred.Enabled = True
                ' Checked here, after CopyMeFrom has filled LocalPctOpen. The Transferred option
                ' handler does not clear the table, unlike the other option handlers, so the
                ' transferred data survives.
                OPT_Type_Transferred.Checked = True
                OPT_Type_Linear.Enabled = False
                OPT_Type_EqualPercentage.Enabled = False
                OPT_Type_UserDefined.Enabled = False

                With LocalPctOpen
                    For n = 1 To .NumDataPoints

                        GRD_CvVsOpenPercent.TextMatrix(n, 1) = ToSTR(.XValue(n))
                        ' Ends as the percent of the last transferred point, re-read from the grid
                        ' text, so it carries ToSTR rounding. It is the largest percent only when
                        ' the points ascend.
                        MaxPercent = CSingle(GRD_CvVsOpenPercent.TextMatrix(n, 1), False, False)

                        ' Y values not above GetSpecialOutputFlags(0, True) are shown blank and do
                        ' not update FullOpenCv.
                        If .YValue(n, 1) > GetSpecialOutputFlags(0, True) Then
                            GRD_CvVsOpenPercent.TextMatrix(n, 2) = ToSTR(.YValue(n, 1))

                            FullOpenCv = CSingle(GRD_CvVsOpenPercent.TextMatrix(n, 2), False, False)

                        Else
                            GRD_CvVsOpenPercent.TextMatrix(n, 2) = ""

                        End If

                    Next n
                End With

                ' A last percent near 100 takes the last non-blank Cv directly. A last percent
                ' below 100 extrapolates to 100. A last percent above 100 and not near it leaves
                ' the box empty, and because keys are blocked in Transferred mode the
                ' create-button checks that require text there cannot pass.
                If NearRealNumbers(MaxPercent, 100.0#, 0.99999) Then
                    TXT_FullOpenLoss.Text = FullOpenCv

                ElseIf MaxPercent < 100 Then
                    'If the 100% value is not present in the percent open data,
                    'then calculate the value at 100% and put this value in the  
                    'TXT_FullOpenLoss textbox.
                    'Otherwise, let the user put the value in this textbox.

                    TXT_FullOpenLoss.Text = FormatStandard(LocalPctOpen.GetInterpolatedValue(100, 1, True, False, 0), True)


                End If

                'Disables the following buttons so the user can't edit
                'the data.  Why?  if the user really wanted to create
                'a different  percent data vs. time than the one transfered
                'here, then they would have to close and reopen this window
                'to enable these buttons, then they could edit the CvVsOpenPercent
                'grid and again create another data.
                PIC_EditPctOpenGrid.Enabled = False
                BTN_EditPctOpenGrid.Enabled = False

            End If

            'Disables textbox upon entry.
            TXT_FullOpenLoss.BackColor = System.Drawing.SystemColors.Control

            'Disables the buttons and other controls so the user can't
            'continue until the Cv vs. Open Percent table is entered
            'properly and the Full Open Loss is entered properly.
            BTN_CreateCvVsTime.Enabled = False
            ' Transfer stays disabled until BTN_CreateCvVsTime_Click has produced a Cv vs. Time
            ' table.
            BTN_Transfer.Enabled = False

        Else
            'Only create Cv vs. Open Percent
            Me.Text = "Create Cv vs. Open Percent"
            PercentDataImported = False

            'Hides the Cv vs. Time controls.
            FRM_CvTimeControls.Visible = False
            LBL_FullOpenLoss.Visible = False
            TXT_FullOpenLoss.Visible = False
            LBL_CvTimeCalcInfo.Visible = False
            LBL_CvVsTime.Visible = False
            GRD_CvVsTime.Visible = False
            BTN_EditCVTimeGrid.Visible = False
            PIC_EditCVTimeGrid.Visible = False
            BTN_ShowGraph_CvVsTime.Visible = False

            'Enables the various user choices for 
            'creating the open percent information.
            BTN_EditPctOpenGrid.Enabled = True
            PIC_EditPctOpenGrid.Enabled = True
            OPT_Type_Transferred.Enabled = False
            OPT_Type_Linear.Enabled = True
            OPT_Type_EqualPercentage.Enabled = True
            OPT_Type_UserDefined.Checked = True
            OPT_Type_UserDefined.Enabled = True
            ' Narrows the form to just past the option group, cutting off the hidden Cv vs. Time
            ' controls on the right.
            Me.Width = FRM_OpenPercentType.Left + FRM_OpenPercentType.Width + 35
            ' Cancel is placed from the client width so it stays inside the border, and Transfer
            ' is then placed to its left.
            BTN_Cancel.Left = Me.Width - BTN_Cancel.Width - 15

            'Final positioning of buttons - move the too-lefts so they align with 
            'permanent output buttons, even if this form is wider than originating form.
            BTN_Cancel.Left = Me.ClientRectangle.Width - BTN_Cancel.Width - 15

            'Sets the left of the Tranfer button based on the cancel button
            'so that they are not top ooverlapping.
            BTN_Transfer.Left = BTN_Cancel.Left - BTN_Transfer.Width - 5

        End If

    End Sub

    Private Sub CalcCvVsTime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call CommonControls.SetFonts(Me)
        Call SetFormStyles(Me, 0)

        If OPT_Type_Transferred.Checked = True Then
            TXT_TransientDuration.Focus()
        ElseIf OPT_Type_UserDefined.Checked = True Then
            GRD_CvVsOpenPercent.Focus()
            GRD_CvVsOpenPercent.Col = 1
            GRD_CvVsOpenPercent.Row = 1
        End If

    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Cancel.Click
        'Returns a cancel flag.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' In Transferred and User Defined modes every key, including Backspace, is swallowed, because
    ''' the full-open value comes from the table. KeyAscii is always 0 here, so Handled is always
    ''' set.
    ''' </summary>
    Private Sub TXT_FullOpenLoss_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXT_FullOpenLoss.KeyPress

        Dim KeyAscii As Integer

        KeyAscii = Asc(e.KeyChar)

        'For transferred or user defined data, the full open
        'value is not entered here.
        If OPT_Type_Transferred.Checked = True Or OPT_Type_UserDefined.Checked = True Then
            KeyAscii = 0
            e.KeyChar = Chr(KeyAscii)

            If KeyAscii = 0 Then
                e.Handled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds LocalPctOpen from every grid row after each edit, keeping grid row order. Rows
    ''' where either cell is not numeric are skipped. The full-open box gets the largest Cv in the
    ''' table, or 0 when no row qualifies.
    ''' </summary>
    Private Sub GRD_CvVsOpenPercent_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CvVsOpenPercent.AfterEdit
        'Add point to the Cv vs. Open Pct. RawData if
        'both columns have numeric values.

        If OPT_Type_UserDefined.Checked = True Then
            With LocalPctOpen 'Cv vs. Open Percent
                .ClearAllXYData()
                .ResetNumYGroups(1)
                Me.FullOpenCv = 0
                For nRow = 1 To GRD_CvVsOpenPercent.Rows - 1
                    If IsNumeric(GRD_CvVsOpenPercent.TextMatrix(nRow, 1)) AndAlso _
                        IsNumeric(GRD_CvVsOpenPercent.TextMatrix(nRow, 2)) Then

                        .AddXYData(CSingle(GRD_CvVsOpenPercent.TextMatrix(nRow, 1), False, False), _
                            CSingle(GRD_CvVsOpenPercent.TextMatrix(nRow, 2), False, False), 1, 0, False)

                        'Sets the FullOpenCv to the largest Cv value in the table.
                        If CSingle(GRD_CvVsOpenPercent.TextMatrix(nRow, 2), False, False) > Me.FullOpenCv Then
                            Me.FullOpenCv = CSingle(GRD_CvVsOpenPercent.TextMatrix(nRow, 2), False, False)
                        End If

                    End If
                Next nRow

                ' In User Defined mode this fires TXT_FullOpenLoss_TextChanged, which clears only
                ' the Cv vs. Time data and leaves LocalPctOpen as just rebuilt.
                Me.TXT_FullOpenLoss.Text = CStr(Me.FullOpenCv)

            End With

        End If

    End Sub

    Private Sub GRD_CvVsOpenPercent_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CvVsOpenPercent.BeforeEdit
        'Does not allows editing this grid unless the 
        'OPT_UserDefinedData option button is selected.
        If OPT_Type_UserDefined.Checked = False Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Enables Create Cv vs. Time once all three boxes are non-empty. Their numeric content is
    ''' checked only by the Leave handlers.
    ''' </summary>
    Private Sub TXT_TimeIncrement_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_TimeIncrement.KeyUp

        If Len(TXT_FullOpenLoss.Text) > 0 And _
           Len(TXT_TransientDuration.Text) > 0 And _
           Len(TXT_TimeIncrement.Text) > 0 Then
            BTN_CreateCvVsTime.Enabled = True
        Else
            BTN_CreateCvVsTime.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Builds LocalCvVsTime from LocalPctOpen, assuming percent open changes linearly with time.
    ''' Example: duration 10 and increment 2 give Fraction = 100 / 10 = 10. Opening gives loop
    ''' points at t = 0, 2, 4, 6, 8 (0, 20, 40, 60, 80 percent), then an end point at t = 10 (100
    ''' percent). Closing runs 100 down to 20 percent, and the end point is set to Cv 0 rather than
    ''' interpolated.
    ''' </summary>
    Private Sub BTN_CreateCvVsTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CreateCvVsTime.Click
        'Calculates the Cv for the specified time increments.
        'by interpolating the Cv vs. percent open curve.


        Dim time As Single 'Time during transientduration (s)
        Dim Fraction As Single 'Fractional increment (s)
        Dim pct As Single 'Percent open value at time k (s)
        Dim Cv As Single    'Cv at time k (s)
        Dim TimeIncrement As Single
        Dim TransientDuration As Single
        Dim strMsg As String 'A message for the message box.

        ' The increment-versus-duration check is skipped when the increment box is empty.
        If Len(TXT_TimeIncrement.Text) <> 0 Then
            'If the time increment is larger than the transient duration,
            'prompt the user and quit the routine
            If CSingle(TXT_TimeIncrement.Text, False, False) >= CSingle(TXT_TransientDuration.Text, False, False) Then
                strMsg = "The Time Increment must be less than the Transient Duration."
                MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                TXT_TimeIncrement.Text = ""
                TXT_TimeIncrement.Focus()
                Exit Sub
            End If
        End If

        'Clears the grids.
        'Creates the curve for the indicated time conditions (closing or opening)
        'and time increment.
        'Fill the open percent vs. time rawdata from the indicated time conditions 
        'and time increment.

        Call ClearCvVsTimeGrid()

        'Set up the temporary variables.
        Fraction = 100.0# / CSingle(TXT_TransientDuration.Text, False, False) 'Conversion from time to percent open.
        TransientDuration = CSingle(TXT_TransientDuration.Text, False, False)
        TimeIncrement = CSingle(TXT_TimeIncrement.Text, False, False)

        'Fill the open percent vs. time rawdata from the indicated time conditions.
        time = 0.0#
        ' time accumulates in a Single, so when the duration is an exact multiple of the increment
        ' the last loop point can fall just below the duration. It then sits right next to the end
        ' point added after the loop.
        Do While time < TransientDuration

            If OPT_Transient_Opening.Checked = True Then
                'For the Transient of type Opening, Open percent = 0 percent at start of transient.
                pct = time * Fraction
            Else
                'For Transient of type Closing, Open percent = 100 percent at start of transient.
                pct = 100.0! - time * Fraction
            End If

            'Interpolate to get the Cv value for the given percent open.
            Cv = LocalPctOpen.GetInterpolatedValue(pct, 1, True, False, 0) 'Interpolates to find Cv at pct open.
            'Add the (time, Cv) point to the Cv vs. Time rawdata.
            LocalCvVsTime.AddXYData(time, Cv, 1, -3, False)
            time += TimeIncrement 'Increment the time.
        Loop

        'Add the data point at the end of the transient duration.
        If OPT_Transient_Opening.Checked = True Then
            pct = TransientDuration * Fraction
            'Interpolate to get the Cv value for the given percent open.
            Cv = LocalPctOpen.GetInterpolatedValue(pct, 1, True, False, 0) 'Interpolates to find Cv at pct open.
            'Add the (time, Cv) point to the Cv vs. Time rawdata.
            LocalCvVsTime.AddXYData(TransientDuration, Cv, 1, -3, False)
        Else
            ' The closing end point is forced to zero, even when the table's 0 percent Cv is not
            ' zero.
            pct = 0.0#
            Cv = 0.0#
            LocalCvVsTime.AddXYData(TransientDuration, Cv, 1, -3, False)
        End If

        ' Rewrites the open-percent grid from LocalPctOpen through FormatStandard, so user-typed
        ' cells are replaced by their formatted values.
        For n = 1 To LocalPctOpen.NumDataPoints

            GRD_CvVsOpenPercent.TextMatrix(n, 1) = FormatStandard(ToSTR(LocalPctOpen.XValue(n)), True)

            If LocalPctOpen.YValue(n, 1) > GetSpecialOutputFlags(0, True) Then
                GRD_CvVsOpenPercent.TextMatrix(n, 2) = FormatStandard(ToSTR(LocalPctOpen.YValue(n, 1)), True)


            Else
                GRD_CvVsOpenPercent.TextMatrix(n, 2) = ""

            End If

        Next n

        For n = 1 To LocalCvVsTime.NumDataPoints
            'Insert the Cv value for the given time.


            GRD_CvVsTime.TextMatrix(n, 1) = FormatStandard(ToSTR(LocalCvVsTime.XValue(n)), True)

            If LocalCvVsTime.YValue(n, 1) > GetSpecialOutputFlags(0, True) Then
                GRD_CvVsTime.TextMatrix(n, 2) = FormatStandard(ToSTR(LocalCvVsTime.YValue(n, 1)), True)

            Else
                GRD_CvVsTime.TextMatrix(n, 2) = ""

            End If

        Next n

        ' Only this handler enables Transfer. SetUpFormBeforeLoad, the Clear menu item and
        ' ClearCvVsTimeGrid disable it again.
        BTN_Transfer.Enabled = True

    End Sub

    ''' <summary>
    ''' Blanking the text on rejection fires TextChanged, which also clears the Cv vs. Time data.
    ''' </summary>
    Private Sub TXT_TimeIncrement_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_TimeIncrement.Leave

        Dim strMsg As String

        If Len(TXT_TimeIncrement.Text) <> 0 Then
            'Checks for real, non-negative numbers only.
            If IsNumeric(TXT_TimeIncrement.Text) = False Then
                strMsg = "Only real numbers are allowed."
                strMsg &= vbCrLf & "Please enter a numeric value."
                MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                TXT_TimeIncrement.Text = ""
                TXT_TimeIncrement.Focus()
            ElseIf CSingle(TXT_TimeIncrement.Text, False, False) <= 0 Then
                strMsg = "Only positive numbers are allowed."
                strMsg &= vbCrLf & "Please enter a value greater than zero."
                MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                TXT_TimeIncrement.Text = ""
                TXT_TimeIncrement.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Any change to the time inputs invalidates the computed Cv vs. Time table.
    ''' </summary>
    Private Sub TXT_TimeIncrement_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_TimeIncrement.TextChanged
        'Erases calculated Cv vs. Time data grid.
        Call ClearCvVsTimeGrid()

    End Sub

    ''' <summary>
    ''' Same enabling rule as TXT_TimeIncrement_KeyUp.
    ''' </summary>
    Private Sub TXT_TransientDuration_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_TransientDuration.KeyUp

        If Len(TXT_FullOpenLoss.Text) > 0 And _
           Len(TXT_TransientDuration.Text) > 0 And _
           Len(TXT_TimeIncrement.Text) > 0 Then
            BTN_CreateCvVsTime.Enabled = True
        Else
            BTN_CreateCvVsTime.Enabled = False
        End If
    End Sub

    Private Sub TXT_TransientDuration_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_TransientDuration.Leave
        'Check to make sure the passed data are valid.

        Dim strMsg As String

        If Len(TXT_TransientDuration.Text) <> 0 Then
            'Checks for real, non-negative numbers only.
            If IsNumeric(TXT_TransientDuration.Text) = False Then
                strMsg = "Only real numbers are allowed."
                strMsg &= vbCrLf & "Please enter a numeric value."
                MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                TXT_TransientDuration.Text = ""
                TXT_TransientDuration.Focus()
            ElseIf CSingle(TXT_TransientDuration.Text, False, False) <= 0 Then
                strMsg = "Only positive numbers are allowed."
                strMsg &= vbCrLf & "Please enter a value greater than zero."
                MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                TXT_TransientDuration.Text = ""
                TXT_TransientDuration.Focus()
            End If

        End If
    End Sub

    Private Sub TXT_TransientDuration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_TransientDuration.TextChanged
        Call ClearCvVsTimeGrid()

    End Sub

    Private Sub OPT_Transient_Opening_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Transient_Opening.CheckedChanged
        Call ClearCvVsTimeGrid()

    End Sub

    Private Sub OPT_Transient_Closing_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Transient_Closing.CheckedChanged
        Call ClearCvVsTimeGrid()

    End Sub

    ''' <summary>
    ''' Clear() also wipes the header row, so headers are rebuilt. ResetNumYGroups(1) restores the
    ''' single Y group that AddXYData writes to.
    ''' </summary>
    Private Function ClearCvVsTimeGrid()
        'Erases calculated Cv vs. Time data grid and rawdata.
        GRD_CvVsTime.Clear()
        SetCvVsTimeGridHeaders()
        LocalCvVsTime.ClearAllXYData()
        LocalCvVsTime.ResetNumYGroups(1)
        If LocalOpenPctOnly = False Then
            BTN_Transfer.Enabled = False
        End If

    End Function

    ''' <summary>
    ''' Also clears the Cv vs. Time data, since it is derived from this table. The full-open box is
    ''' cleared only in User Defined mode. In Linear and Equal Percentage modes that box is the
    ''' input BTN_FillTable_Click reads right after calling this, so it must survive.
    ''' </summary>
    Private Function ClearCvVsOpenPctGrid()
        'Erases calculated Cvvs Open Pct grid.
        GRD_CvVsOpenPercent.Clear()
        SetCvVsOpenPercentGridHeaders()
        LocalPctOpen.ClearAllXYData()
        LocalPctOpen.ResetNumYGroups(1)

        If OPT_Type_UserDefined.Checked = True Then
            TXT_FullOpenLoss.Text = ""
        End If

        ClearCvVsTimeGrid()

    End Function

    ''' <summary>
    ''' Sets the axis units on the data set before graphing. An empty set shows nothing.
    ''' </summary>
    Private Sub UpdateGraphs(ByRef GraphType As CalcCvVsTime.graphtypeEnum, ByRef LocalDataSet As CRawDataSet)

        ' Purpose : Sets up the graph data.

        With LocalDataSet
            Select Case GraphType

                Case CalcCvVsTime.graphtypeEnum.graphtypeCvVsOpenPercent  'Cv vs. open pct. graph.

                    If .NumDataPoints > 0 Then

                        .XUnits = "Open Percent"
                        Select Case LocalCvOrKv
                            Case 0  'cvCv
                                .YUnits(1) = "Cv"
                                DisplayQuickGraphData(Me, LocalDataSet, "", "", "Cv vs. Open Percent", 0, "", "", "", 1, -1, 100000, -1, -1)

                            Case 7  'cvKv
                                .YUnits(1) = "Kv"
                                DisplayQuickGraphData(Me, LocalDataSet, "", "", "Kv vs. Open Percent", 0, "", "", "", 1, -1, 100000, -1, -1)

                        End Select

                    End If

                Case CalcCvVsTime.graphtypeEnum.graphtypeCvVsTime   'CvVsTime

                    With LocalDataSet
                        If .NumDataPoints > 0 Then

                            .XUnits = "Time (" & COMPDATA.ParameterData.PreferredUnits(24) & ")"

                            Select Case LocalCvOrKv
                                Case 0  'cvCv
                                    .YUnits(1) = "Cv"
                                    DisplayQuickGraphData(Me, LocalDataSet, "", "", "Cv vs. Time", 0, "", "", "", 1, -1, 100000, -1, -1)

                                Case 7  'cvKv
                                    .YUnits(1) = "Kv"
                                    DisplayQuickGraphData(Me, LocalDataSet, "", "", "Kv vs. Time", 0, "", "", "", 1, -1, 100000, -1, -1)

                            End Select

                        End If
                    End With

            End Select

        End With

    End Sub

    Private Sub BTN_ShowGraph_CvVsOpenPercent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_CvVsOpenPercent.Click

        UpdateGraphs(graphtypeEnum.graphtypeCvVsOpenPercent, LocalPctOpen)

    End Sub

    Private Sub BTN_ShowGraph_CvVsTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_CvVsTime.Click

        UpdateGraphs(graphtypeEnum.graphtypeCvVsTime, LocalCvVsTime)

    End Sub

    ''' <summary>
    ''' Create Cv vs. Time also needs at least two points in LocalPctOpen to interpolate between,
    ''' which the other KeyUp handlers do not check.
    ''' </summary>
    Private Sub TXT_FullOpenLoss_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_FullOpenLoss.KeyUp

        If OPT_Type_Linear.Checked = True Then

            'Activates the fill percent open vs. Cv table button,
            'if the user wants to input information in the cv vs.
            'open percent table that way.
            If Len(TXT_FullOpenLoss.Text) > 0 And _
            Len(TXT_User_Increment.Text) > 0 Then
                BTN_FillTable.Enabled = True
            Else
                BTN_FillTable.Enabled = False
            End If

        ElseIf OPT_Type_EqualPercentage.Checked = True Then

            'Activates the fill percent open vs. Cv table button,
            'if the user wants to input information in the cv vs.
            'open percent table that way.
            If Len(TXT_FullOpenLoss.Text) > 0 And _
            Len(TXT_User_Increment.Text) > 0 And _
            Len(TXT_ValveRangeability.Text) > 0 Then
                BTN_FillTable.Enabled = True
            Else
                BTN_FillTable.Enabled = False
            End If

        End If

        'If there is a value in the cell and in the full open Cv textbox,
        'activate the BTN_CreateCvVsTime button.
        If Len(TXT_FullOpenLoss.Text) > 0 And _
           Len(TXT_TransientDuration.Text) > 0 And _
           Len(TXT_TimeIncrement.Text) > 0 And _
           LocalPctOpen.NumDataPoints > 1 Then

            BTN_CreateCvVsTime.Enabled = True
        Else
            BTN_CreateCvVsTime.Enabled = False
        End If

    End Sub

    Private Sub TXT_FullOpenLoss_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_FullOpenLoss.Leave

        Dim strMsg As String

        If Len(TXT_FullOpenLoss.Text) <> 0 Then
            'Checks for real numbers only.
            If IsNumeric(TXT_FullOpenLoss.Text) = False Then
                strMsg = "Only real numbers are allowed."
                strMsg &= vbCrLf & "Please enter a numeric value."
                MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                TXT_FullOpenLoss.Text = ""
                TXT_FullOpenLoss.Focus()

            ElseIf CSingle(TXT_FullOpenLoss.Text, False, False) <= 0 Then
                strMsg = "Only positive numbers are allowed."
                strMsg &= vbCrLf & "Please enter a value greater than zero."
                MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                TXT_FullOpenLoss.Text = ""
                TXT_FullOpenLoss.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs only for data not transferred in. An empty entry is accepted so a cell can be blanked.
    ''' Percent must lie in 0 to 100 inclusive, and a Cv of exactly zero passes.
    ''' </summary>
    Private Sub GRD_CvVsOpenPercent_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_CvVsOpenPercent.ValidateEdit
        'Verify data.

        Dim strMsg As String

        With GRD_CvVsOpenPercent
            'Validates the numerical input, where only real, non-negative
            'values are accepted.
            If PercentDataImported = False Then
                If IsNumeric(.EditText) = False And .EditText <> "" Then
                    strMsg = "Only real numbers are allowed."
                    strMsg &= vbCrLf & "Please enter a numeric value."
                    MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                    .EditText = ""
                    e.Cancel = True

                ElseIf (e.Col = 1) And _
                    (CSingle(.EditText, False, False) < 0 Or CSingle(.EditText, False, False) > 100) Then
                    strMsg = "Only numbers between 0 and 100 are allowed."
                    strMsg &= vbCrLf & "Please enter a number between 0 and 100."
                    MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                    .EditText = ""
                    e.Cancel = True

                ElseIf (e.Col = 2) And (CSingle(.EditText, False, False) < 0) Then
                    'Verifies the cv is a positive number.
                    strMsg = "Only positive numbers are allowed."
                    strMsg &= vbCrLf & "Please enter a value greater than zero."
                    MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                    .EditText = ""
                    e.Cancel = True
                End If

            End If

        End With

    End Sub

    ''' <summary>
    ''' GridEditButton is set by the edit-button handlers just before the shared menu opens, and it
    ''' picks the target grid here. mAddTime has no case and is hidden by both callers.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Me.Cursor = Cursors.WaitCursor
        Dim LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Select Case GridEditButton
            Case grideditEnum.grideditCvVsOpenPct
                LocalGrid = GRD_CvVsOpenPercent
            Case grideditEnum.grideditCvVsTime
                LocalGrid = GRD_CvVsTime
        End Select

        mEditGrid.Hide()
        Select Case e.ClickedItem.Name
            Case mPaste.Name

                JUNCTION.SpecWindowPasteMultipliers(LocalGrid)

            Case mClear.Name

                Select Case GridEditButton
                    Case grideditEnum.grideditCvVsOpenPct
                        ClearCvVsOpenPctGrid()
                    Case grideditEnum.grideditCvVsTime
                        ClearCvVsTimeGrid()
                End Select
                'Re-disables the accept button.
                BTN_Transfer.Enabled = False

            Case mImport.Name

                JUNCTION.SpecWindowImportMultipliers(LocalGrid, 0)

            Case mCopy.Name

                JUNCTION.SpecWindowCopyMultipliers(LocalGrid, False, False)

        End Select

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Paste and Import are offered only in User Defined mode, because the other modes generate or
    ''' transfer the table and BeforeEdit blocks manual changes there.
    ''' </summary>
    Private Sub BTN_EditPctOpenGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditPctOpenGrid.Click
        GridEditButton = grideditEnum.grideditCvVsOpenPct
        'Shows the Paste and Import options only
        'if the open percentage has been created by the User.
        If OPT_Type_UserDefined.Checked = True Then

            mPaste.Visible = True
            mImport.Visible = True
        Else
            mPaste.Visible = False
            mImport.Visible = False
        End If
        mAddTime.Visible = False
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    ''' <summary>
    ''' Forwards with the button as sender, because the handler casts sender to Button to place the
    ''' menu below it.
    ''' </summary>
    Private Sub PIC_EditPctOpenGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_EditPctOpenGrid.Click
        BTN_EditPctOpenGrid_Click(BTN_EditPctOpenGrid, New System.EventArgs)
    End Sub

    Private Sub BTN_EditCVTimeGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditCVTimeGrid.Click
        GridEditButton = grideditEnum.grideditCvVsTime
        mPaste.Visible = False
        mImport.Visible = False
        mAddTime.Visible = False
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    Private Sub PIC_EditCVTimeGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIC_EditCVTimeGrid.Click
        BTN_EditCVTimeGrid_Click(BTN_EditCVTimeGrid, New System.EventArgs)
    End Sub

    Private Sub BTN_Transfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Transfer.Click
        'Returns an OK flag.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Clears the full-open box, the increment and both tables, then restores the full-open
    ''' controls to their designer positions.
    ''' </summary>
    Private Sub OPT_Type_UserDefined_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_UserDefined.CheckedChanged
        'Enables controls and the cv vs. open pct grid
        'to the user defined conditions.

        If OPT_Type_UserDefined.Checked = False Then
            'Do nothing if this option is not selected.
        Else

            LBL_User_Increment.Visible = False
            TXT_User_Increment.Visible = False

            If LocalOpenPctOnly = True Then
                'If the data created here is the open percent data only,
                'turn off the display of the Full Open Loss textbox.
                LBL_FullOpenLoss.Visible = False
                TXT_FullOpenLoss.Visible = False
            Else
                LBL_FullOpenLoss.Visible = True
                TXT_FullOpenLoss.Visible = True
            End If


            LBL_ValveRangeability.Visible = False
            TXT_ValveRangeability.Visible = False
            BTN_FillTable.Visible = False
            LBL_TransferredInfo.Visible = False
            BTN_RangeabilityInfo.Visible = False
            BTN_EqualPercentageInfo.Visible = False
            LBL_UserDefinedInfo.Visible = True
            LBL_FullOpenLoss.Left = 266
            LBL_FullOpenLoss.Top = 193
            TXT_FullOpenLoss.Left = 338
            TXT_FullOpenLoss.Top = 190
            TXT_FullOpenLoss.BackColor = System.Drawing.SystemColors.Control
            TXT_FullOpenLoss.Text = ""
            TXT_User_Increment.Text = ""
            ClearCvVsOpenPctGrid()

            'Resets the focus to the Cv vs. open percent grid
            GRD_CvVsOpenPercent.Focus()
            GRD_CvVsOpenPercent.Col = 1
            GRD_CvVsOpenPercent.Row = 1
        End If

    End Sub

    Private Sub OPT_Type_Transferred_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Transferred.CheckedChanged

        If OPT_Type_Transferred.Checked = False Then
            'Do nothing if this option is not selected.

        Else

            'Controls set to the costant calculation conditions.
            LBL_UserDefinedInfo.Visible = False
            LBL_User_Increment.Visible = False
            LBL_FullOpenLoss.Visible = True
            TXT_FullOpenLoss.Visible = True
            TXT_User_Increment.Visible = False
            LBL_ValveRangeability.Visible = False
            TXT_ValveRangeability.Visible = False
            BTN_RangeabilityInfo.Visible = False
            BTN_EqualPercentageInfo.Visible = False
            BTN_FillTable.Visible = False
            LBL_FullOpenLoss.Left = 266
            LBL_FullOpenLoss.Top = 193
            TXT_FullOpenLoss.Left = 338
            TXT_FullOpenLoss.Top = 190
            TXT_FullOpenLoss.BackColor = System.Drawing.SystemColors.Control
            LBL_TransferredInfo.Visible = True

            'Resets the focus to the Transient Duration textbox
            TXT_TransientDuration.Focus()

        End If

    End Sub

    ''' <summary>
    ''' The full-open controls move into the group box onto the row the rangeability controls use.
    ''' Clearing their text fires TextChanged, which clears the table before the explicit call
    ''' below.
    ''' </summary>
    Private Sub OPT_Type_Linear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Linear.CheckedChanged

        If OPT_Type_Linear.Checked = False Then
            'Do nothing if this option is not selected.

        Else

            'Brings label and TXT_FullOpenLoss controls to the front
            'of other controls so the txtFullOpenLoss can be 
            'set to white.  They seem to get stuck at the back
            'of the controls otherwise.
            LBL_FullOpenLoss.BringToFront()
            TXT_FullOpenLoss.BringToFront()

            LBL_FullOpenLoss.Visible = True
            TXT_FullOpenLoss.Visible = True

            'Removes labels for other table types.
            LBL_UserDefinedInfo.Visible = False
            LBL_ValveRangeability.Visible = False
            TXT_ValveRangeability.Visible = False
            LBL_TransferredInfo.Visible = False
            BTN_FillTable.Enabled = False
            BTN_RangeabilityInfo.Visible = False
            BTN_EqualPercentageInfo.Visible = False

            'Shows the the open pct vs time labels, TXtFullOpenLoss is enterable.
            'Controls set to these calculation conditions.
            LBL_FullOpenLoss.Left = FRM_OpenPercentType.Left + 168
            LBL_FullOpenLoss.Top = FRM_OpenPercentType.Top + 45
            TXT_FullOpenLoss.Left = FRM_OpenPercentType.Left + 240
            TXT_FullOpenLoss.Top = FRM_OpenPercentType.Top + 42
            'Turns on background of open Loss Cv textbox to white,
            'indicating an enterable textbox.
            TXT_FullOpenLoss.BackColor = System.Drawing.SystemColors.Window
            LBL_User_Increment.Visible = True
            TXT_User_Increment.Visible = True

            BTN_FillTable.Visible = True
            TXT_FullOpenLoss.Text = ""
            TXT_User_Increment.Text = ""

            'Erases the grids.
            ClearCvVsOpenPctGrid()

            'Resets the focus to the TXT_FullOpenLoss textbox
            TXT_FullOpenLoss.Focus()

        End If

    End Sub

    ''' <summary>
    ''' The full-open controls sit one row above the rangeability controls, which default to 50.
    ''' </summary>
    Private Sub OPT_Type_EqualPercentage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_EqualPercentage.CheckedChanged

        If OPT_Type_EqualPercentage.Checked = False Then
            'Do nothing if this option is not selected.

        Else

            'Brings label and TXT_FullOpenLoss controls to the front
            'of other controls so the txtFullOpenLoss can be 
            'set to white.  They seem to get stuck at the back
            'of the controls otherwise.
            LBL_FullOpenLoss.BringToFront()
            TXT_FullOpenLoss.BringToFront()

            LBL_FullOpenLoss.Visible = True
            TXT_FullOpenLoss.Visible = True

            'Removes labels for other table types.
            LBL_UserDefinedInfo.Visible = False
            LBL_TransferredInfo.Visible = False

            'Shows all the open pct labels,  TXtFullOpenLoss is enterable.
            'Controls set to these calculation conditions.
            LBL_FullOpenLoss.Left = FRM_OpenPercentType.Left + 168
            LBL_FullOpenLoss.Top = FRM_OpenPercentType.Top + 22
            TXT_FullOpenLoss.Left = FRM_OpenPercentType.Left + 240
            TXT_FullOpenLoss.Top = FRM_OpenPercentType.Top + 19
            'Turns on background of open Full Open Cv textbox to white,
            'indicating an enterable textbox.
            TXT_FullOpenLoss.BackColor = System.Drawing.SystemColors.Window
           
            LBL_User_Increment.Visible = True
            TXT_User_Increment.Visible = True
            LBL_ValveRangeability.Visible = True
            TXT_ValveRangeability.Visible = True
            BTN_FillTable.Visible = True
            BTN_RangeabilityInfo.Visible = True
            BTN_EqualPercentageInfo.Visible = True
            TXT_FullOpenLoss.Text = ""
            TXT_User_Increment.Text = ""
            TXT_ValveRangeability.Text = "50"

            'Erases the grids.
            ClearCvVsOpenPctGrid()

            'Resets the focus to the TXT_FullOpenLoss textbox.
            TXT_FullOpenLoss.Focus()

        End If
    End Sub

    Private Sub TXT_User_Increment_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_User_Increment.KeyUp

        If OPT_Type_Linear.Checked = True Then
            'Make the open pct vs time fill button active/inactive.
            If Len(TXT_FullOpenLoss.Text) > 0 And _
            Len(TXT_User_Increment.Text) > 0 Then
                BTN_FillTable.Enabled = True
            Else
                BTN_FillTable.Enabled = False
            End If

        ElseIf OPT_Type_EqualPercentage.Checked = True Then
            'Make the open pct vs time fill button active/inactive.
            If Len(TXT_FullOpenLoss.Text) > 0 And _
            Len(TXT_User_Increment.Text) > 0 And _
            Len(TXT_ValveRangeability.Text) > 0 Then
                BTN_FillTable.Enabled = True
            Else
                BTN_FillTable.Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' In Linear and Equal Percentage modes a generated table no longer matches a changed full-open
    ''' Cv, so it is erased. BTN_FillTable_Click never writes this box, so a fill survives. Clearing
    ''' the text from a Leave handler or an option handler also runs this.
    ''' </summary>
    Private Sub TXT_FullOpenLoss_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_FullOpenLoss.TextChanged
        'Erases the grids when changing from opl to %/delP.

        If OPT_Type_UserDefined.Checked = False And _
            OPT_Type_Transferred.Checked = False Then
            Call ClearCvVsOpenPctGrid()
        End If

        Call ClearCvVsTimeGrid()

    End Sub

    Private Sub TXT_User_Increment_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_User_Increment.Leave

        Dim strMsg As String

        If Len(TXT_User_Increment.Text) <> 0 Then
            'Checks for real numbers only.
            If IsNumeric(TXT_User_Increment.Text) = False Then
                strMsg = "Only real numbers are allowed."
                strMsg &= vbCrLf & "Please enter a numeric value."
                MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                TXT_User_Increment.Text = ""
                TXT_User_Increment.Focus()

            ElseIf CSingle(TXT_User_Increment.Text, False, False) <= 0 Then
                strMsg = "Only positive numbers are allowed."
                strMsg &= vbCrLf & "Please enter a value greater than zero."
                MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                TXT_User_Increment.Text = ""
                TXT_User_Increment.Focus()

            End If

        End If
    End Sub

    ''' <summary>
    ''' Regenerates LocalPctOpen from the full-open Cv, the percent increment and, for Equal
    ''' Percentage, the rangeability. The Do loops end only for a positive increment, which
    ''' TXT_User_Increment_Leave enforces. Linear example: FullCv 200 and increment 25 give lift 2
    ''' and points 0/0, 25/50, 50/100, 75/150, 100/200.
    ''' </summary>
    Private Sub BTN_FillTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_FillTable.Click
        'Fills the Cv vs. open pct table .


        Dim FullCv As Single
        Dim pct As Single 'Percent open value at point k
        Dim Cv As Single    'Cv at point k
        Dim FullIncrement As Single
        Dim Rangeability As Single
        Dim lift As Single
        Dim e_to_x As Single

        'Clears the Cv vs. open pctgrid.
        'Erases grid and rawdata set.
        Call ClearCvVsOpenPctGrid()

        'Set up the temporary variables.
        FullCv = CSingle(TXT_FullOpenLoss.Text, False, False)
        FullIncrement = CSingle(TXT_User_Increment.Text, False, False)

        If OPT_Type_Linear.Checked = True Then
            'Calculate the Cv vs. open percent data
            'that's linear.

            lift = FullCv / 100.0#  'Full open is at 100% open.
            pct = 0.0!
            Do While pct < 100.0# 'do until the end.
                Cv = pct * lift
                LocalPctOpen.AddXYData(pct, Cv, 1, -3, False)
                pct += FullIncrement
            Loop

            'Manually add the data point at the very end.
            pct = 100.0#
            Cv = CSingle(TXT_FullOpenLoss.Text, False, False)
            ' The last point is always exactly 100 percent at the full-open Cv, whatever the
            ' increment. Example: FullCv 200 and increment 30 give points 0/0, 30/60, 60/120,
            ' 90/180 and 100/200.
            LocalPctOpen.AddXYData(pct, Cv, 1, -3, False)

        ElseIf OPT_Type_EqualPercentage.Checked = True Then
            'Calculate the Cv vs. open percent data using the equal 
            'percentage equation, suitable for globe-type control
            'valves.
            'Cv = e^x/tau * Cv,max
            'where x = ln(tau)*H
            '      tau = valve rangeability
            '            (ratio of the maximum to minimum controllable flowrate)
            '      H = valve percent open, or lift (0 = closed, 1 = fully open)
            '      Cv,max = full open valve loss value

            'Calculate data at the minimum condition.
            Rangeability = CSingle(TXT_ValveRangeability.Text, False, False)
            ' The formula gives Cv,max / tau at 0 percent (2 for tau 50 and Cv,max 100), but the
            ' table forces Cv 0 at fully closed.
            pct = 0.0!
            Cv = 0.0!
            LocalPctOpen.AddXYData(pct, Cv, 1, -3, False)

            'Calculate the data for the increments between 0 and 100.
            pct += FullIncrement
            Do While pct < 100.0#
                lift = pct / 100.0#
                e_to_x = Math.Log(Rangeability) * lift
                ' Equivalent to tau^(H-1) * Cv,max. Example: tau 50, Cv,max 100, H 0.5 gives 100 /
                ' sqrt(50) = 14.14, and H 1 gives 100. A rangeability of 1 makes every point after
                ' 0 percent equal Cv,max.
                Cv = Math.Exp(e_to_x) / Rangeability * FullCv
                LocalPctOpen.AddXYData(pct, Cv, 1, -3, False)
                pct += FullIncrement
            Loop

            'Add the last point at 100 percent open.
            pct = 100.0#
            lift = 1
            e_to_x = Math.Log(Rangeability) * lift
            Cv = Math.Exp(e_to_x) / Rangeability * FullCv
            LocalPctOpen.AddXYData(pct, Cv, 1, -3, False)

        End If

        For n = 1 To LocalPctOpen.NumDataPoints

            GRD_CvVsOpenPercent.TextMatrix(n, 1) = FormatStandard(ToSTR(LocalPctOpen.XValue(n)), True)

            If LocalPctOpen.YValue(n, 1) > GetSpecialOutputFlags(0, True) Then
                GRD_CvVsOpenPercent.TextMatrix(n, 2) = FormatStandard(ToSTR(LocalPctOpen.YValue(n, 1)), True)
            Else
                GRD_CvVsOpenPercent.TextMatrix(n, 2) = ""

            End If

        Next n

        ' A fill always yields at least two points, so the point-count check used in
        ' TXT_FullOpenLoss_KeyUp is not repeated here.
        If Len(TXT_FullOpenLoss.Text) > 0 And _
           Len(TXT_TransientDuration.Text) > 0 And _
           Len(TXT_TimeIncrement.Text) > 0 Then
            BTN_CreateCvVsTime.Enabled = True
        Else
            BTN_CreateCvVsTime.Enabled = False
        End If

    End Sub

    Private Sub BTN_RangeabilityInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RangeabilityInfo.Click

        Dim strMsg As String

        strMsg = "Valve Rangeability is the ratio of the maximum to minimum cotrollable flowrate."
        strMsg &= " It is typically 50 for a globe type control valve."

        MsgBox(strMsg, MsgBoxStyle.Information, AFTAppName)

    End Sub
    Private Sub BTN_EqualPercentageInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EqualPercentageInfo.Click

        Dim strMsg As String

        strMsg = "Equal Percentage valves have a valve plug shaped so that each increment in valve "
        strMsg &= "percent open (lift) increases the flowrate by a certain percentage of the previous flow."
        strMsg &= vbCrLf
        strMsg &= vbCrLf
        strMsg &= "The relationship between valve lift and orifice size is not linear but logarithmic."
        strMsg &= vbCrLf & "It is expressed mathematically as follows:"
        strMsg &= vbCrLf
        strMsg &= vbCrLf & "Cv = e^x/tau * Cv,max"
        strMsg &= vbCrLf
        strMsg &= vbCrLf & "Where:"
        strMsg &= vbCrLf & "x = ln(tau)*H"
        strMsg &= vbCrLf & "tau = valve rangeability"
        strMsg &= vbCrLf & "      (ratio of the maximum to minimum controllable flowrate)"
        strMsg &= vbCrLf & "H = valve percent open, or lift (0 = closed, 1 = fully open)"
        strMsg &= vbCrLf & "Cv,max = full open valve loss value"
        MsgBox(strMsg, MsgBoxStyle.Information, AFTAppName)

    End Sub

    Private Sub TXT_ValveRangeability_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_ValveRangeability.KeyUp

        If OPT_Type_Linear.Checked = True Then
            'Make the open pct vs time fill button active/inactive.
            If Len(TXT_FullOpenLoss.Text) > 0 And _
            Len(TXT_User_Increment.Text) > 0 Then
                BTN_FillTable.Enabled = True
            Else
                BTN_FillTable.Enabled = False
            End If

        ElseIf OPT_Type_EqualPercentage.Checked = True Then
            'Make the open pct vs time fill button active/inactive.
            If Len(TXT_FullOpenLoss.Text) > 0 And _
            Len(TXT_User_Increment.Text) > 0 And _
            Len(TXT_ValveRangeability.Text) > 0 Then
                BTN_FillTable.Enabled = True
            Else
                BTN_FillTable.Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' A positive rangeability keeps Math.Log defined in BTN_FillTable_Click.
    ''' </summary>
    Private Sub TXT_ValveRangeability_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_ValveRangeability.Leave

        Dim strMsg As String

        If Len(TXT_ValveRangeability.Text) <> 0 Then
            'Checks for real numbers only.
            If IsNumeric(TXT_ValveRangeability.Text) = False Then
                strMsg = "Only real numbers are allowed."
                strMsg &= vbCrLf & "Please enter a numeric value."
                MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                TXT_ValveRangeability.Text = ""
                TXT_ValveRangeability.Focus()

            ElseIf CSingle(TXT_ValveRangeability.Text, False, False) <= 0 Then
                strMsg = "Only positive numbers are allowed."
                strMsg &= vbCrLf & "Please enter a value greater than zero."
                MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
                TXT_ValveRangeability.Text = ""
                TXT_ValveRangeability.Focus()

            End If

        End If
    End Sub

#End Region

End Class
