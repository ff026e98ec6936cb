' Shows lines of text in a list box, either as a plain information window or as a question with
' OK/Cancel or Yes/No/Cancel buttons, and lets the user copy the lines to the clipboard or write
' them to a text file. Callers fill the list through one of the WithArray methods, which then call
' ShowData, ShowOKCancel or ShowYesNoCancel to arrange the controls. ShowData only arranges
' controls and leaves showing the form to the caller, while the two question layouts call Show
' themselves. Each layout records its kind in mvarFormUsage, which the Activated handler reads.
' HelpTopic and SizeInfo must be set before a question layout runs, and because those layouts move
' controls by offsets from their current positions, a second call on the same instance moves them
' again.
Option Explicit On 

Friend Class InfoForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records which layout was applied last, and the Activated handler acts only for
    ''' formusageInfo.
    ''' </summary>
    Private Enum formusageEnum
        formusageInfo = 1
        formusageInfoQuestion = 2
    End Enum

    ''' <summary>
    ''' Stays 0 until a Show layout method runs, which matches neither enum value, so Activated does
    ''' nothing before then.
    ''' </summary>
    Private mvarFormUsage As formusageEnum

    ''' <summary>
    ''' A value of 0 makes the question layouts hide BTN_Help and centre Copy and File as a pair.
    ''' Any other value keeps Help, but only a positive value lifts it to the header row.
    ''' BTN_Help_Click passes this value to GetHelp.
    ''' </summary>
    Friend HelpTopic As Long

    ''' <summary>
    ''' Backing store for SizeInfo, which ShowOKCancel maps 0, 1 and 2 to 0, 1000 and 2000 pixels of
    ''' extra list height. Any other value matches no Case and adds nothing.
    ''' </summary>
    Private mvarSizeInfo As Integer

    Friend Sub HideHelp()

        BTN_Help.Visible = False

    End Sub

    Private Sub PrintFormToBatchLog()


    End Sub

    ''' <summary>
    ''' Centres the form using its current Width and Height: with a working area 1080 high and a
    ''' form 400 high, Top becomes 540 - 200 = 340.
    ''' </summary>
    Friend Sub ShowFormCenterScreen()

        Top = CType(My.Computer.Screen.WorkingArea.Height / 2 - Height / 2, Integer)
        Left = CType(My.Computer.Screen.WorkingArea.Width / 2 - Width / 2, Integer)

    End Sub

    Friend Sub ShowData()

        Dim x As Single
        Dim y As Cursor

        ' The error trap is installed only when EXE_Mode is True, so otherwise errors raised in
        ' this method reach the caller.
        If EXE_Mode = True Then On Error Resume Next
        mvarFormUsage = formusageEnum.formusageInfo

        GBX_QuestionControls.Visible = False

        ' The info group is given fixed pixel geometry, so the client height works out to 2 + 426
        ' + 10 = 438.
        GBX_InfoControls.Top = 2
        GBX_InfoControls.Height = 426
        LST_Info.Height = 368
        LST_Info.Top = 17

        With Me
            .ClientSize = New Size(.ClientSize.Width, GBX_InfoControls.Top + GBX_InfoControls.Height + 10)
        End With



        y = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.Default
        System.Windows.Forms.Cursor.Current = y

    End Sub

    Friend Sub ShowOKCancel()

        Dim x As Single
        Dim y As Single
        Dim z As Single
        Dim ExtraSpaceInfo As Single 'allows resizable info listbox
        Dim SavedCursor As Cursor

        If EXE_Mode = True Then On Error Resume Next
        mvarFormUsage = formusageEnum.formusageInfoQuestion

        BTN_Yes.Visible = False
        BTN_Yes.Enabled = False
        BTN_No.Visible = False
        BTN_No.Enabled = False
        BTN_OK.Visible = True
        BTN_OK.Enabled = True

        ' The label needs line count times line height. The comparison uses that bare height, but
        ' a growing label gets one extra line as padding: with 3 lines of 15 px (45) and a label
        ' 40 high, z is 60, y is 20, and every control below the label and the form move or grow
        ' by 20.
        Dim ExtraHeightQuestion As Single = GetQuestionBoxHeight()

        z = ExtraHeightQuestion
        Using g As Graphics = Me.CreateGraphics()
            y = g.MeasureString("A", Me.Font).Height
        End Using
        z = z + y

        If ExtraHeightQuestion <= LBL_Question.Height Then
            ' no height change needed
        Else
            y = z - LBL_Question.Height
            LBL_Question.Height = CType(z, Integer)
            BTN_OK.Top = CType(BTN_OK.Top + y, Integer)
            BTN_Cancel.Top = CType(BTN_Cancel.Top + y, Integer)
            BTN_Yes.Top = CType(BTN_Yes.Top + y, Integer)
            BTN_No.Top = CType(BTN_No.Top + y, Integer)
            GBX_QuestionControls.Height = CType(GBX_QuestionControls.Height + y, Integer)
            GBX_InfoControls.Top = CType(GBX_InfoControls.Top + y, Integer)
            Me.Height = CType(Me.Height + y, Integer)
        End If

        BTN_Close.Visible = False

        ' Half the form's outer width serves as the centre line for the button rows below.
        z = CType(Me.Width / 2, Single)

        If HelpTopic = 0 Then 'no help
            'this positions the file, copy, help buttons

            x = CType(BTN_File.Left - (BTN_Copy.Left + BTN_Copy.Width), Integer)
            ' The existing gap x between Copy and File is kept, and the pair is placed
            ' symmetrically about z: with Copy 75 wide, a gap of 10 and z of 250, Copy.Left is 170
            ' and File.Left is 255.
            BTN_Copy.Left = CType(z - x / 2 - BTN_Copy.Width, Integer)
            BTN_File.Left = CType(z + x / 2, Integer)

            BTN_Help.Visible = False
        Else 'help is shown
            'this positions the file, copy, help buttons

            x = CType(BTN_File.Left - (z - BTN_File.Width / 2), Single)

            ' x is how far File must move for its centre to land on z, and all three buttons shift
            ' by it, so their spacing is kept. With File.Left 300, width 80 and z 250, x is 90 and
            ' File.Left becomes 210.
            BTN_File.Left = CType(BTN_File.Left - x, Integer)
            BTN_Copy.Left = CType(BTN_Copy.Left - x, Integer)
            BTN_Help.Left = CType(BTN_Help.Left - x, Integer)

        End If

        ' The distance from the list's bottom to the Copy button's bottom must be taken before
        ' Copy is moved. The list and header then shift down by that amount while Copy and File
        ' take the header's old row.
        y = BTN_Copy.Top + BTN_Copy.Height - (LST_Info.Top + LST_Info.Height)


        BTN_Copy.Top = LBL_Header.Top
        BTN_File.Top = BTN_Copy.Top
        If HelpTopic > 0 Then BTN_Help.Top = BTN_Copy.Top


        LST_Info.Top = CType(LST_Info.Top + y, Integer)
        LBL_Header.Top = CType(LBL_Header.Top + y, Integer)


        'positions the OK, Cancel buttons
        x = CType(BTN_Cancel.Left - (BTN_OK.Left + BTN_OK.Width), Integer)
        ' OK and Cancel are centred on z with their original gap, in the same way as Copy and
        ' File.
        BTN_OK.Left = CType(z - x / 2 - BTN_OK.Width, Integer)
        BTN_Cancel.Left = CType(z + x / 2, Integer)

        Select Case SizeInfo
            Case 0 : ExtraSpaceInfo = 0
            Case 1 : ExtraSpaceInfo = 1000
            Case 2 : ExtraSpaceInfo = 2000
        End Select

        ' The same extra space is added to the group, the list and the form, and the buttons at
        ' the list's edge are shifted by it so the layout grows together.
        GBX_InfoControls.Height = CType(GBX_InfoControls.Height + ExtraSpaceInfo, Integer)
        LST_Info.Height = CType(LST_Info.Height + ExtraSpaceInfo, Integer)
        BTN_Copy.Top = CType(BTN_Copy.Top + ExtraSpaceInfo, Integer)
        BTN_File.Top = CType(BTN_File.Top + ExtraSpaceInfo, Integer)
        BTN_Help.Top = CType(BTN_Help.Top + ExtraSpaceInfo, Integer)
        BTN_Close.Top = CType(BTN_Close.Top + ExtraSpaceInfo, Integer)
        Me.Height = CType(Me.Height + ExtraSpaceInfo, Integer)

        ' The cursor is forced to the default arrow while the form appears, then the caller's
        ' cursor is put back.
        SavedCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Me.Show()
        System.Windows.Forms.Cursor.Current = SavedCursor

    End Sub

    ''' <summary>
    ''' Follows the ShowOKCancel layout with Yes and No in place of OK, but without SizeInfo growth
    ''' or cursor handling.
    ''' </summary>
    Friend Sub ShowYesNoCancel()

        Dim x As Single
        Dim y As Single
        Dim z As Single

        If EXE_Mode = True Then On Error Resume Next
        mvarFormUsage = formusageEnum.formusageInfoQuestion

        BTN_Yes.Visible = True
        BTN_Yes.Enabled = True
        BTN_No.Visible = True
        BTN_No.Enabled = True
        BTN_OK.Visible = False
        BTN_OK.Enabled = False

        Dim ExtraHeightQuestion As Single = GetQuestionBoxHeight()

        z = ExtraHeightQuestion
        y = Me.CreateGraphics.MeasureString("A", Me.Font).Height
        z = z + y

        If ExtraHeightQuestion <= LBL_Question.Height Then
            ' no height change needed
        Else
            y = z - LBL_Question.Height
            LBL_Question.Height = CType(z, Integer)
            BTN_OK.Top = CType(BTN_OK.Top + y, Integer)
            BTN_Cancel.Top = CType(BTN_Cancel.Top + y, Integer)
            BTN_Yes.Top = CType(BTN_Yes.Top + y, Integer)
            BTN_No.Top = CType(BTN_No.Top + y, Integer)
            GBX_QuestionControls.Height = CType(GBX_QuestionControls.Height + y, Integer)
            GBX_InfoControls.Top = CType(GBX_InfoControls.Top + y, Integer)
            Me.Height = CType(Me.Height + y, Integer)
        End If

        BTN_Close.Visible = False

        z = CType(Me.Width / 2, Single)

        If HelpTopic = 0 Then 'no help
            'this positions the file, copy, help buttons

            x = CType(BTN_File.Left - (BTN_Copy.Left + BTN_Copy.Width), Integer)
            BTN_Copy.Left = CType(z - x / 2 - BTN_Copy.Width, Integer)
            BTN_File.Left = CType(z + x / 2, Integer)

            BTN_Help.Visible = False
        Else 'help is shown
            'this positions the file, copy, help buttons

            x = CType(BTN_File.Left - (z - BTN_File.Width / 2), Single)

            BTN_File.Left = CType(BTN_File.Left - x, Integer)
            BTN_Copy.Left = CType(BTN_Copy.Left - x, Integer)
            BTN_Help.Left = CType(BTN_Help.Left - x, Integer)

        End If

        y = BTN_Copy.Top + BTN_Copy.Height - (LST_Info.Top + LST_Info.Height)

        BTN_Copy.Top = LBL_Header.Top
        BTN_File.Top = BTN_Copy.Top
        If HelpTopic > 0 Then BTN_Help.Top = BTN_Copy.Top


        LST_Info.Top = CType(LST_Info.Top + y, Integer)
        LBL_Header.Top = CType(LBL_Header.Top + y, Integer)

        'positions the Yes, No, Cancel buttons
        x = CType(BTN_Cancel.Left - (BTN_No.Left + BTN_No.Width), Integer)
        ' The row is centred on No, with Yes one gap plus BTN_OK's width to its left. With widths
        ' of 80, a gap of 10 and z of 250, the lefts are Yes 120, No 210 and Cancel 300.
        BTN_Yes.Left = CType(z - BTN_No.Width / 2 - x - BTN_OK.Width, Integer)
        BTN_No.Left = CType(z - BTN_No.Width / 2, Integer)
        BTN_Cancel.Left = CType(z + BTN_No.Width / 2 + x, Integer)

        Me.Show()

    End Sub

    ''' <summary>
    ''' The height needed by the question label is the line count from NumLinesInLabel times the
    ''' height of one "A" in the form's font.
    ''' </summary>
    Private Function GetQuestionBoxHeight() As Single

        Dim y As Single

        Dim NumLinesQuestion As Integer = NumLinesInLabel(Me, Me.LBL_Question)

        Using g As Graphics = Me.CreateGraphics()
            y = NumLinesQuestion * g.MeasureString("A", Me.Font).Height
        End Using


        Return y

    End Function

    ''' <summary>
    ''' Adds DataString(0) to DataString(NumLines - 1), so NumLines of 0 or less adds nothing and a
    ''' count beyond the array's end raises an error. Passing ClearList = False appends to the
    ''' current items.
    ''' </summary>
    Friend Sub ShowDataWithArray(ByVal DataString() As String, ByVal NumLines As Integer, Optional ByVal ClearList As Boolean = True, Optional ByVal ShowFormNow As Boolean = True)

        Dim i As Integer

        With LST_Info

            If ClearList = True Then
                .Items.Clear()
            End If

            For i = 0 To NumLines - 1
                .Items.Add(DataString(i))
            Next

        End With

        ' ShowData only arranges the controls, so the caller still has to show the form.
        If ShowFormNow = True Then Me.ShowData()

    End Sub

    ''' <summary>
    ''' Fills the list like ShowDataWithArray, then lays out and shows the OK/Cancel version.
    ''' </summary>
    Friend Sub ShowOKCancelWithArray(ByVal DataString() As String, ByVal NumLines As Integer, Optional ByVal ClearList As Boolean = True)

        Dim i As Integer

        With LST_Info

            If ClearList = True Then
                .Items.Clear()
            End If

            For i = 0 To NumLines - 1
                .Items.Add(DataString(i))
            Next

        End With

        Me.ShowOKCancel()

    End Sub

    ''' <summary>
    ''' Fills the list like ShowDataWithArray, then lays out and shows the Yes/No/Cancel version.
    ''' </summary>
    Friend Sub ShowYesNoCancelWithArray(ByVal DataString() As String, ByVal NumLines As Integer, Optional ByVal ClearList As Boolean = True)

        Dim i As Integer

        With LST_Info

            If ClearList = True Then
                .Items.Clear()
            End If

            For i = 0 To NumLines - 1
                .Items.Add(DataString(i))
            Next

        End With

        Me.ShowYesNoCancel()

    End Sub

    Friend Property SizeInfo() As Integer
        Get
            SizeInfo = mvarSizeInfo
        End Get
        Set(ByVal Value As Integer)
            mvarSizeInfo = Value
        End Set
    End Property

    Private Sub InfoForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        If EXE_Mode = True Then On Error Resume Next

        ' Close gets focus only in the plain information layout, and only when it is both visible
        ' and enabled.
        If mvarFormUsage = formusageEnum.formusageInfo Then
            With BTN_Close
                If .Visible = True And .Enabled = True Then .Focus()
            End With
        End If

    End Sub

    Private Sub InfoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        SetFonts(Me)

        Me.Icon = My.Resources.ChempakIcon_ICO

        SendMessage(LST_Info.Handle, &H194, &H708, 0&)

        ' Load resets SizeInfo to 0, so a value set before Load runs does not survive it. HelpTopic
        ' set before Show is kept.
        mvarSizeInfo = 0

    End Sub

    Private Sub LST_Info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_Info.Click


    End Sub

    Private Sub BTN_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Yes.Click

        ' Setting DialogResult before closing lets a caller that used ShowDialog read which button
        ' was pressed.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()

    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub BTN_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_No.Click

        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()

    End Sub

    Private Sub BTN_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Help.Click

        ' Uses whatever HelpTopic holds when the button is clicked.
        GetHelp(Me, HelpTopic)

    End Sub

    Private Sub BTN_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_File.Click

        On Error Resume Next

        Dim SaveFileDialog1 As New SaveFileDialog
        Dim Response As System.Windows.Forms.DialogResult
        Dim NewFileNum As Integer
        Dim i As Integer
        Dim ErrMsg As String

        'save the data to file
        With SaveFileDialog1
            .Title = "Save Information As"
            .Filter = "Text (*.txt)|*.txt|Data (*.dat)|*.dat"
            .FilterIndex = 1
            .DefaultExt = ".txt"
            ' The output is the form caption followed by a colon, a blank line, then one line per
            ' list item.
            .FileName = "*.txt"

            Response = .ShowDialog()
        End With

        If Response = System.Windows.Forms.DialogResult.OK Then

            Cursor.Current = Cursors.WaitCursor

            ' Clearing Err before opening means the check after FileClose reports only errors from
            ' writing this file, since Resume Next lets every statement run.
            Err.Clear()
            NewFileNum = FreeFile()
            FileOpen(NewFileNum, SaveFileDialog1.FileName, OpenMode.Output)

            With LST_Info
                PrintLine(NewFileNum, Me.Text & ":")
                PrintLine(NewFileNum)

                For i = 0 To .Items.Count - 1 Step 1
                    PrintLine(NewFileNum, .Items(i))
                Next
            End With

            FileClose(NewFileNum)

            Cursor.Current = Cursors.Default

            If Err.Number <> 0 Then
                ErrMsg = "An error occurred while saving the log."
                MsgBox(ErrMsg, MsgBoxStyle.Critical, AFTAppName)
            End If

        ElseIf Response = System.Windows.Forms.DialogResult.Cancel Then
            'do nothing
        Else
            ErrMsg = "An error occurred while saving the log."
            MsgBox(ErrMsg, MsgBoxStyle.Critical, AFTAppName)
        End If

    End Sub

    Private Sub BTN_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Copy.Click

        Dim CopyBuffer As String
        Dim i As Integer
        Dim temp As Object

        On Error GoTo ErrorHandler

        Cursor.Current = Cursors.WaitCursor

        With LST_Info
            ' An empty list, or an empty first item, returns without touching the clipboard.
            If .Items.Count < 1 Then Exit Sub
            If .Items(0).Length < 1 Then Exit Sub

            ' Items are joined with CRLF and no trailing line break, then the clipboard is cleared
            ' and replaced with the text.
            CopyBuffer = CType(.Items(0), String)

            For i = 1 To .Items.Count - 1
                CopyBuffer = CopyBuffer + vbCrLf + .Items(i)
            Next
        End With

        System.Windows.Forms.Clipboard.Clear()
        System.Windows.Forms.Clipboard.SetText(CopyBuffer)

        Cursor.Current = Cursors.Default

        Exit Sub

' Any error in the copy jumps here, resets the cursor and shows the error description indented by
' six spaces.
ErrorHandler:

        Cursor.Current = Cursors.Default
        temp = "The following error occurred transferring information data to the clipboard:" & vbCrLf & vbCrLf
        temp = temp + Space(6) + Err.Description

        MsgBox(temp, MsgBoxStyle.Information, AFTAppName)
        Exit Sub

    End Sub

    Private Sub BTN_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Close.Click

        Me.Close()

    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Cancel.Click

        ' Cancel closes without setting DialogResult itself, so a modal caller receives Cancel,
        ' the value WinForms assigns when a dialog is closed this way.
        Me.Close()

    End Sub

End Class
