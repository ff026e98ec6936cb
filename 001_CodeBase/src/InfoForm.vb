' Shows a header and a list of text lines in a dialog that works either as an information box with
' a Close button or as an OK/Cancel or Yes/No/Cancel question. Callers fill LST_Info through the
' ShowDataWith* or Show*WithArray methods, which run BindStart, AFTListAdd and BindEnd on the
' list. They then call ShowData, ShowOKCancel or ShowYesNoCancel, which record the usage mode, lay
' out the buttons and, in batch mode, copy the contents to the batch error log and close the form;
' none of them displays the form. The user's choice comes back through Cancelled, ResponseYesorNo
' and DialogResult, and the lines can be copied to the clipboard or saved to a text file.
Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Friend Class InfoForm
    Inherits System.Windows.Forms.Form
    'Uses: FORMMDI (Specifies SaveDialog Control to use)
    Public Cancelled As Boolean
    Public ResponseYesorNo As Integer
    Private Enum formusageEnum
        formusageInfo = 1
        formusageInfoQuestion = 2
    End Enum

    ''' <summary>
    ''' Set by the Show methods and read in Activated to choose which button takes focus.
    ''' </summary>
    Private mvarFormUsage As formusageEnum
    ''' <summary>
    ''' Zero means no help topic: the Help button and F1 then do nothing, and the question layouts
    ''' hide the Help button.
    ''' </summary>
    Public HelpTopic As Integer = 0
    Public Sub HideHelp()
        BTN_Help.Visible = False
    End Sub
    ''' <summary>
    ''' Writes the header label and then each list item's Name as separate entries through
    ''' AddStringToBatchErrorArray, reusing the shared BatchErrorArrayString; an empty list writes
    ''' only the header. With ShowHeaderAndTabs, an error marker and the form caption come first and
    ''' each later line is prefixed with a tab.
    ''' </summary>
    Public Sub PrintFormToBatchLog(Optional ByVal ShowHeaderAndTabs As Boolean = False)
        Dim I As Integer
        Dim Tabs As String

        Tabs = ""
        If ShowHeaderAndTabs = True Then
            Tabs = vbTab
            BatchErrorArrayString = "  - Error: See information below"
            AddStringToBatchErrorArray(BatchErrorArrayString)
            BatchErrorArrayString = vbTab & Text
            AddStringToBatchErrorArray(BatchErrorArrayString)
        End If

        With Me.LST_Info
            BatchErrorArrayString = Tabs & LBL_Header.Text
            AddStringToBatchErrorArray(BatchErrorArrayString)
            For I = 0 To .AFTList.Count - 1 'NumLines
                BatchErrorArrayString = Tabs & Me.LST_Info.AFTList(I).Name
                AddStringToBatchErrorArray(BatchErrorArrayString)
            Next I
        End With

    End Sub
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Cancelled = True
        ResponseYesorNo = 0
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    ''' <summary>
    ''' Close and OK leave Cancelled and ResponseYesorNo at the values Load set, False and 0.
    ''' </summary>
    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        If HelpTopic > 0 Then Get_Help(HelpTopic)

    End Sub
    Private Sub BTN_No_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_No.Click
        Cancelled = False
        ResponseYesorNo = vbNo
        DialogResult = Windows.Forms.DialogResult.No
        Me.Close()

    End Sub
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    Private Sub BTN_Yes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Yes.Click
        Cancelled = False
        ResponseYesorNo = vbYes
        DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()

    End Sub
    ''' <summary>
    ''' In information mode Close takes focus, otherwise OK; in the Yes/No/Cancel layout OK is
    ''' hidden and disabled, so no button is focused here, and any exception is ignored.
    ''' </summary>
    Private Sub InfoForm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            If mvarFormUsage = formusageEnum.formusageInfo Then
                With Me.BTN_Close
                    If .Visible And .Enabled Then .Focus()
                End With
            Else
                With Me.BTN_OK
                    If .Visible And .Enabled Then .Focus()
                End With
            End If
        Catch ex As Exception
            'For debugging - do nothing
        End Try
    End Sub

    Private Sub InfoForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        'Purpose:
        '   F1 shows the help topic.
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        ' F1 goes through the Help button handler, so it follows the same HelpTopic > 0 check.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            'Help - user pressed F1
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If     'ctrl-K   'ctrl-k

    End Sub
    ''' <summary>
    ''' Runs when the form loads, so a reused instance keeps the previous answer until loaded again.
    ''' </summary>
    Private Sub InfoForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        CommonControls.SetFonts(Me)

        Cancelled = False
        ResponseYesorNo = 0

    End Sub
    ''' <summary>
    ''' Joins the item names with CR LF and no trailing break, so items "a" and "b" become "a", CR
    ''' LF, "b"; the header is not copied, and an empty list leaves the clipboard as it was.
    ''' </summary>
    Private Sub BTN_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Copy.Click
        Dim InfoString As String
        Dim I As Integer

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        With LST_Info
            If .AFTList.Count = 0 Then
                'do nothing
            Else
                InfoString = LST_Info.AFTList(0).Name
                For I = 1 To .AFTList.Count - 1
                    InfoString = InfoString & Chr(13) & Chr(10) & LST_Info.AFTList(I).Name
                Next
                My.Computer.Clipboard.Clear()
                My.Computer.Clipboard.SetText(InfoString)
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End If  'NumLines = 0
        End With  'LST_Info
    End Sub
    ''' <summary>
    ''' Uses the shared save dialog on FORMMDI and stops unless the user picks OK; the file is
    ''' opened in Output mode, so an existing file is replaced with the header, a blank line and one
    ''' item per line.
    ''' </summary>
    Private Sub BTN_File_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_File.Click
        Dim DlgResult As System.Windows.Forms.DialogResult
        Dim FileNum As Integer
        Dim I As Integer

        With FORMMDI.CMDialogSave
            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = True ' Allows "Help" button to be displayed.
            .Title = "Save Information As"
            .Filter = "Text (*.txt)|*.txt|Data (*.dat)|*.dat"
            .FilterIndex = 1
            .DefaultExt = ".txt"
            .FileName = "*.txt"
            DlgResult = .ShowDialog()
        End With  'CMDialogSave
        If DlgResult <> Windows.Forms.DialogResult.OK Then Exit Sub

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        FileNum = FreeFile()
        FileOpen(FileNum, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
        With LST_Info
            PrintLine(FileNum, LBL_Header.Text)
            PrintLine(FileNum, "")
            For I = 0 To .AFTList.Count - 1 'NumLines
                PrintLine(FileNum, LST_Info.AFTList(I).Name)
            Next I
        End With  'LST_Info
        FileClose(FileNum)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ' Centres the form on the screen's working area.
    Public Sub ShowFormCenterScreen()
        StartPosition = FormStartPosition.Manual
        ' Half the working area minus half the form: a working height of 1040 and a form height of
        ' 400 give Top = 320.
        Top = CType(My.Computer.Screen.WorkingArea.Height / 2 - Height / 2, Integer)
        Left = CType(My.Computer.Screen.WorkingArea.Width / 2 - Width / 2, Integer)
    End Sub

    ''' <summary>
    ''' Information mode: x and y give the position, or 0 and 0 to centre on the parent;
    ''' BindListData False skips BindEnd for callers that have already ended binding.
    ''' </summary>
    Public Sub ShowData(Optional ByVal x As Integer = 0, Optional ByVal y As Integer = 0, Optional ByVal BindListData As Boolean = True)
        Dim CurrentCursor As System.Windows.Forms.Cursor
        Dim OldHeight As Single
        Dim NewHeight As Single

        ' When EXE_Mode is set, errors in the layout below are skipped rather than raised.
        If EXE_Mode Then
            'Trap any errors
            On Error Resume Next
        End If

        mvarFormUsage = formusageEnum.formusageInfo

        If BindListData Then
            LST_Info.BindEnd()
        End If

        ' In batch mode the contents go to the batch log and whichever of Close or OK is visible
        ' is clicked, setting DialogResult to OK and closing the form before the layout below
        ' runs.
        If BatchMode Then
            PrintFormToBatchLog(False)

            If BTN_Close.Visible Then BTN_Close_Click(BTN_Close, New System.EventArgs())
            If BTN_OK.Visible Then BTN_OK_Click(BTN_OK, New System.EventArgs())
        End If

        PNL_YesNoOkCancel.Visible = False
        FRM_QuestionControls.Visible = False

        ' SizeInfo 0, 1 or 2 adds 0, 1500 or 3000 to the list height; any other value leaves
        ' NewHeight at 0.
        Select Case SizeInfo
            Case 0
                NewHeight = 0
            Case 1
                NewHeight = 1500
            Case 2
                NewHeight = 3000
        End Select

        ' The info frame moves up into the space of the hidden question frame, and the form
        ' shrinks by that gap and grows by NewHeight plus 25. With a gap of 100, SizeInfo 1 and a
        ' form height of 500, the new height is 500 - 100 + 1500 + 25 = 1925.
        OldHeight = FRM_InfoControls.Top - FRM_QuestionControls.Top
        FRM_InfoControls.Top = FRM_QuestionControls.Top
        FRM_InfoControls.Height = FRM_InfoControls.Height + NewHeight

        LST_Info.Height = LST_Info.Height + NewHeight

        ' The lower buttons move down by the same amount the list grew, so they stay below it.
        BTN_Copy.Top = BTN_Copy.Top + NewHeight
        BTN_File.Top = BTN_File.Top + NewHeight
        BTN_Help.Top = BTN_Help.Top + NewHeight
        BTN_Close.Top = BTN_Close.Top + NewHeight
        Me.Height = Me.Height - OldHeight + NewHeight + 25

        With Me
            ' Keeps the form inside the primary screen's full bounds: with a screen height of
            ' 1080, Top 900 and Height 400, Top becomes 680.
            If (.Top + .Height) > Screen.PrimaryScreen.Bounds.Height Then
                .Top = Screen.PrimaryScreen.Bounds.Height - .Height
            End If
        End With
        With Me
            If (.Left + .Width) > Screen.PrimaryScreen.Bounds.Width Then
                .Left = Screen.PrimaryScreen.Bounds.Width - .Width
            End If
        End With


        ' The cursor is shown as the default arrow while the position is set, then the caller's
        ' cursor is put back.
        CurrentCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If x = 0 And y = 0 Then
            'Set starting position and display form.
            ' Use 0,0 to have the form center on the parent
            StartPosition = FormStartPosition.CenterParent
        Else
            Left = x
            Top = y
        End If

        System.Windows.Forms.Cursor.Current = CurrentCursor

    End Sub
    ''' <summary>
    ''' Question mode with OK and Cancel; Yes, No and Close are hidden. Unlike ShowData, it does not
    ''' apply SizeInfo or set a position.
    ''' </summary>
    Public Sub ShowOKCancel()
        'makes the formless stubby - this allows a message at the bottom of the listbox
        'without clipping the bottom message.
        'User Appl: PowerPoint when the user exports graphs.
        Dim CurrentCursor As System.Windows.Forms.Cursor
        Dim ButtonSpacing As Single
        Dim FormCenter As Single

        If EXE_Mode Then
            'Trap any errors
            On Error Resume Next
        End If

        mvarFormUsage = formusageEnum.formusageInfoQuestion

        ' Unlike ShowData, this always calls BindEnd.
        LST_Info.BindEnd()
        If BatchMode Then
            PrintFormToBatchLog(False)
            If BTN_Close.Visible = True Then BTN_Close_Click(BTN_Close, New System.EventArgs())
            If BTN_OK.Visible = True Then BTN_OK_Click(BTN_OK, New System.EventArgs())
        End If

        BTN_Yes.Visible = False
        BTN_Yes.Enabled = False
        BTN_No.Visible = False
        BTN_No.Enabled = False
        BTN_OK.Visible = True
        BTN_OK.Enabled = True

        PNL_YesNoOkCancel.BorderShowTop = False
        PNL_YesNoOkCancel.BorderShowBottom = True
        PNL_SecondayButtons.Dock = System.Windows.Forms.DockStyle.Top

        ' Centres OK and Cancel as a pair and keeps the gap they had before. With a panel width of
        ' 400, a gap of 10 and an OK width of 80, OK.Left = 200 - 5 - 80 = 115 and Cancel.Left =
        ' 205.
        FormCenter = PNL_YesNoOkCancel.Width / 2
        ButtonSpacing = BTN_Cancel.Left - BTN_OK.Left - BTN_OK.Width
        BTN_OK.Left = FormCenter - (ButtonSpacing / 2) - BTN_OK.Width
        BTN_Cancel.Left = FormCenter + (ButtonSpacing / 2)

        BTN_Close.Visible = False

        FormCenter = PNL_SecondayButtons.Width / 2
        ' Without a help topic, Copy and File are centred as a pair and Help is hidden; otherwise
        ' File is centred, with Copy to its left and Help to its right at the same gap as before.
        If HelpTopic = 0 Then
            ButtonSpacing = BTN_File.Left - BTN_Copy.Left - BTN_Copy.Width
            BTN_Copy.Left = FormCenter - (ButtonSpacing / 2) - BTN_Copy.Width
            BTN_File.Left = FormCenter + (ButtonSpacing / 2)

            BTN_Help.Visible = False
        Else
            ButtonSpacing = BTN_File.Left - BTN_Copy.Left - BTN_Copy.Width
            BTN_File.Left = FormCenter - BTN_File.Width / 2

            BTN_Copy.Left = BTN_File.Left - ButtonSpacing - BTN_Copy.Width

            BTN_Help.Left = BTN_File.Left + BTN_File.Width + ButtonSpacing

        End If

        CurrentCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.Default
        System.Windows.Forms.Cursor.Current = CurrentCursor

    End Sub
    ''' <summary>
    ''' Question mode with Yes, No and Cancel, with OK and Close hidden; the result is read from
    ''' ResponseYesorNo or DialogResult.
    ''' </summary>
    Public Sub ShowYesNoCancel()
        'makes the formless stubby - this allows a message at the bottom of the listbox
        'without clipping the bottom message.
        Dim CurrentCursor As System.Windows.Forms.Cursor
        Dim ButtonSpacing As Single
        Dim FormCenter As Single

        If EXE_Mode Then
            'Trap any errors
            On Error Resume Next
        End If

        mvarFormUsage = formusageEnum.formusageInfoQuestion

        LST_Info.BindEnd()
        If BatchMode Then
            PrintFormToBatchLog(False)
            If BTN_Close.Visible = True Then BTN_Close_Click(BTN_Close, New System.EventArgs())
            If BTN_OK.Visible = True Then BTN_OK_Click(BTN_OK, New System.EventArgs())
        End If

        BTN_Yes.Visible = True
        BTN_Yes.Enabled = True
        BTN_No.Visible = True
        BTN_No.Enabled = True
        BTN_OK.Visible = False
        BTN_OK.Enabled = False

        PNL_YesNoOkCancel.BorderShowTop = False
        PNL_YesNoOkCancel.BorderShowBottom = True
        PNL_SecondayButtons.Dock = System.Windows.Forms.DockStyle.Top

        ' No is centred, with Yes and Cancel placed at the old Yes-to-No gap on either side. With
        ' a panel width of 400, widths of 80 and a gap of 10: No.Left = 160, Yes.Left = 70 and
        ' Cancel.Left = 250.
        FormCenter = PNL_YesNoOkCancel.Width / 2
        ButtonSpacing = BTN_No.Left - BTN_Yes.Left - BTN_Yes.Width
        BTN_No.Left = FormCenter - (BTN_No.Width / 2)
        BTN_Yes.Left = BTN_No.Left - ButtonSpacing - BTN_Yes.Width
        BTN_Cancel.Left = BTN_No.Left + BTN_No.Width + ButtonSpacing

        BTN_Close.Visible = False
        FormCenter = PNL_SecondayButtons.Width / 2
        If HelpTopic = 0 Then
            ButtonSpacing = BTN_File.Left - BTN_Copy.Left - BTN_Copy.Width
            BTN_Copy.Left = FormCenter - (ButtonSpacing / 2) - BTN_Copy.Width
            BTN_File.Left = FormCenter + (ButtonSpacing / 2)

            BTN_Help.Visible = False
        Else
            ButtonSpacing = BTN_File.Left - BTN_Copy.Left - BTN_Copy.Width
            BTN_File.Left = FormCenter - BTN_File.Width / 2
            BTN_Copy.Left = BTN_File.Left - ButtonSpacing - BTN_Copy.Width
            BTN_Help.Left = BTN_File.Left + BTN_File.Width + ButtonSpacing
        End If

        CurrentCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.Default
        System.Windows.Forms.Cursor.Current = CurrentCursor

    End Sub
    Private Function GetQuestionBoxHeight() As Single
        GetQuestionBoxHeight = LBL_Question.Height
    End Function

    ''' <summary>
    ''' Reads DataString(1) to DataString(NumLines), so element 0 is never shown and a NumLines of 0
    ''' adds nothing; ClearList decides whether BindStart runs first. ShowFormNow False fills the
    ''' list without the layout done by ShowData.
    ''' </summary>
    Public Sub ShowDataWithArray(ByVal x As Integer, ByVal y As Integer, ByRef DataString() As String, ByRef NumLines As Integer, Optional ByRef ClearList As Boolean = True, Optional ByRef ShowFormNow As Boolean = True)
        'Show Data stored in array DataString() for form Information
        'NumLines indicates the port of the array that contains data to show on the form
        Dim I As Integer           'Loop variable

        With LST_Info
            If ClearList Then .BindStart()
            For I = 1 To NumLines
                .AFTListAdd((DataString(I)), True)
            Next I
            .BindEnd()
        End With 'LST_Info
        If ShowFormNow Then ShowData(x, y)
    End Sub
    ''' <summary>
    ''' Same as ShowDataWithArray, but takes every element of the list in order.
    ''' </summary>
    Public Sub ShowDataWithList(ByVal x As Integer, ByVal y As Integer, ByRef DataString As List(Of String), Optional ByRef ClearList As Boolean = True, Optional ByRef ShowFormNow As Boolean = True)
        Dim s As String
        With LST_Info
            If ClearList Then .BindStart()
            For Each s In DataString
                .AFTListAdd(s, True)
            Next
            .BindEnd()
        End With 'LST_Info
        If ShowFormNow Then ShowData(x, y)
    End Sub
    ''' <summary>
    ''' Same 1-based reading as ShowDataWithArray, then sets up the OK/Cancel layout; it takes no
    ''' position.
    ''' </summary>
    Public Sub ShowOKCancelWithArray(ByRef DataString() As String, ByRef NumLines As Integer, Optional ByRef ClearList As Boolean = True)

        Dim I As Integer           'Loop variable
        With LST_Info
            If ClearList Then .BindStart()
            For I = 1 To NumLines
                .AFTListAdd(DataString(I), True)
            Next I
            .BindEnd()
        End With 'LST_Info
        Call ShowOKCancel()

    End Sub
    ''' <summary>
    ''' Same 1-based reading as ShowDataWithArray, then sets up the Yes/No/Cancel layout.
    ''' </summary>
    Public Sub ShowYesNoCancelWithArray(ByRef DataString() As String, ByRef NumLines As Integer, Optional ByRef ClearList As Boolean = True)
        Dim I As Integer           'Loop variable
        With LST_Info
            If ClearList Then .BindStart()
            For I = 1 To NumLines
                .AFTListAdd(DataString(I), True)
            Next I
            .BindEnd()
        End With 'LST_Info
        Call ShowYesNoCancel()

    End Sub
    Private Sub LST_Info_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Info.SelectedIndexChanged
        ' The selection is cleared on every change, so the list shows text and cannot be selected.
        LST_Info.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Read only by ShowData, so it must be set before ShowData is called; it defaults to 0, which
    ''' adds no extra height.
    ''' </summary>
    Public Property SizeInfo() As Integer
        Get
            SizeInfo = mvarSizeInfo
        End Get
        Set(ByVal value As Integer)
            mvarSizeInfo = value
        End Set
    End Property
    Private mvarSizeInfo As Integer = 0
End Class
