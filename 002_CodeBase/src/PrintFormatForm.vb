''' <summary>
''' Lets the user edit the print font, section paging and which print formats are used, then carries
''' out the action chosen by FormatType: preview and print the main grid, export it to a delimited
''' text file, or open a save dialog. On load it copies the shared Print* font values and the
''' MainForm format list into local fields and controls. The font button changes only those local
''' fields. OK writes everything back through TransferPrintFormats before acting, while Cancel
''' closes without writing anything back.
''' </summary>
Friend Class PrintFormatForm

    ' Printing Options Dialog

    ' Values of FormatType, as its Select Case reads them.
    Friend Enum PrintFormatEnum
        Print = 0
        Export = 1
        Save = 2
        SaveAs = 3
    End Enum

    ''' <summary>
    ''' Backing field for FormatType, expected to be 0 to 3 as in PrintFormatEnum; any other value
    ''' leaves the layout unchanged, and OK then only transfers the settings and closes.
    ''' </summary>
    Dim mvarFormatType As Integer


    ''' <summary>
    ''' Working copy of the font, edited by BTN_Font_Click and copied back to the Print* values only
    ''' when OK is pressed.
    ''' </summary>
    Dim FontName As String
    Dim FontSize As Integer
    Dim FontBold As Boolean
    Dim FontItalic As Boolean
    Dim OPT_Format() As RadioButton


    Private Sub PrintFormatForm_Load(ByVal sender As Object, ByVal e As EventArgs) _
     Handles MyBase.Load
        ' The order of this array fixes the index that GetOption returns, which the separator
        ' Select Case reads as 0 comma, 1 single space, 2 double space, 3 tab.
        OPT_Format = New RadioButton(3) {OPT_Format_Comma, OPT_Format_SingleSpace, OPT_Format_DoubleSpace, OPT_Format_Tab}

        SetFonts(Me)
        LoadSelections()
        ShowFont()
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub LoadSelections()
        ' LOAD FONT TO SCREEN

        FontName = PrintFontName
        FontSize = PrintFontSize
        FontBold = PrintFontBold
        FontItalic = PrintFontItalic

        ' LOAD GENERAL

        If MainForm.PrintSectionsOnNewPages Then
            CHK_NewPage.Checked = True
        Else
            CHK_NewPage.Checked = False
        End If
        ' FILL LIST
        LST_General.BindStart()

        Dim I As Integer
        For I = 0 To MainForm.PrintFormats.Count - 1
            LST_General.AFTListAdd(MainForm.PrintFormats(I).Name, I)
        Next
        LST_General.BindEnd()

        LST_General.SelectedItems.Clear()
        For I = 0 To LST_General.Items.Count - 1
            If MainForm.PrintFormats(I).Use = True Then
                LST_General.AFTListSetCheckedItem(I, True)
            Else
                LST_General.AFTListSetCheckedItem(I, False)
            End If
        Next I

    End Sub

    Private Sub ShowFont()
        ' Any error, such as one from building the Font, is skipped, so the labels still get
        ' updated.
        On Error Resume Next

        LBL_Font.Text = FontName

        Dim FS As FontStyle
        ' FontStyle is a flag set where Bold is 1 and Italic is 2, so bold italic gives 3.
        FS = 0
        If FontBold Then FS = FS + 1
        If FontItalic Then FS = FS + 2

        LBL_Font.Font = New Font(FontName, FontSize, FS)


        ' Str puts a leading space before positive numbers and Trim removes it; a size of 10 that
        ' is bold and italic reads "10 pt, Bold, Italic".
        LBL_FontStyle.Text = Trim(Str(Int(FontSize + 0.5))) & " pt"
        If FontBold Then LBL_FontStyle.Text = LBL_FontStyle.Text & ", Bold"
        If FontItalic Then LBL_FontStyle.Text = LBL_FontStyle.Text & ", Italic"

    End Sub

    Private Sub TransferPrintFormats()
        ' TRANSFER TO VARIABLES

        PrintFontName = FontName
        PrintFontSize = FontSize
        PrintFontBold = FontBold
        PrintFontItalic = FontItalic


        If CHK_NewPage.Checked Then
            MainForm.PrintSectionsOnNewPages = True
        Else
            MainForm.PrintSectionsOnNewPages = False
        End If

        For I As Integer = 0 To LST_General.Items.Count - 1

            ' Determine if generic format was checked or not
            If LST_General.CheckedItems.IndexOf(LST_General.Items(I)) > -1 Then
                MainForm.PrintFormats(LST_General.AFTList(I).Value).Use = True
            Else
                MainForm.PrintFormats(LST_General.AFTList(I).Value).Use = False
            End If
        Next

        ' WRITE FONT INI FILES
        Write_INI_PrinterFont()

    End Sub



    Private Sub BTN_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_OK.Click

        '   TRANSFER PRINT FORMATS
        TransferPrintFormats()

        Dim E_Message As String = ""

        Select Case FormatType
            Case 0 ' Normal Printing
                ' The results are laid out on pages and shown in the preview, which prints them.
                Dim PrintDoc As New DataGridViewPrintDoc(MainForm.GRD_Output)
                Dim PrintPreviewDlg As New PrintPreviewForm(PrintDoc)
                Cursor.Current = System.Windows.Forms.Cursors.Default
                PrintPreviewDlg.ShowDialog()
                PrintPreviewDlg.Dispose()

            Case 1 ' Export Output 
                Dim DLG As New SaveFileDialog
                DLG.Title = "Export Output As"
                DLG.Filter = "Text (*.txt)|*.txt|Data (*.dat)|*.dat|CSV (*.csv)|*.csv"
                DLG.DefaultExt = "txt"
                DLG.FileName = "*.txt"
                Dim Result As DialogResult
                Result = DLG.ShowDialog

                If Result = System.Windows.Forms.DialogResult.Cancel Then
                    ' Leaves the form open without closing it, so the user can pick other options
                    ' or cancel.
                    Exit Sub
                ElseIf Result <> DialogResult.OK Then
                    GoTo Error_Handler
                End If

                ' SET WAIT CURSOR
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                '   GET FORMAT OPTION
                Dim I As Integer
                Dim Seperator As String
                ' An index that matches no case leaves the separator empty.
                I = GetOption(OPT_Format)
                Seperator = ""
                Select Case I
                    Case 0 ' COMMA
                        Seperator = ","
                    Case 1 ' SINGLE SPACE
                        Seperator = " "
                    Case 2 ' DOUBLE SPACE
                        Seperator = "  "
                    Case 3 ' TAB
                        Seperator = vbTab
                End Select

                Dim Quote As String = "" ' QUOTE OPTION
                ' Quote is a single double-quote character that is passed on to ExportOutput.
                If CHK_Quotes.Checked Then Quote = """"


                ExportOutput(DLG.FileName, Seperator, Quote)

            Case 2 ' Save Output

                SaveOutputFileDialog()

            Case 3 ' Save Output As

                SaveOutputFileAsDialog()

        End Select


        ' Reached after any of the cases, including a FormatType that matched none of them.
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' PASS OK VALUES TO PARENT
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' UNLOAD  FORM
        Me.Close()

        ' ERROR HANDLER
        Exit Sub
' Reached only through the GoTo taken when the export dialog returns neither OK nor Cancel; the
' Exit Sub above keeps the success path out of it.
Error_Handler:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Beep()
        E_Message = "An error occurred while saving to file."
        MsgBox(E_Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, AFTAppName)
    End Sub

    Private Sub BTN_Cancel_Click() Handles BTN_Cancel.Click
        '   PASS CANCEL VALUE TO PARENT
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '   UNLOAD FORM
        Me.Close()
    End Sub


    Private Sub BTN_Help_Click() Handles BTN_Help.Click
    End Sub

    Private Sub BTN_Font_Click() Handles BTN_Font.Click
        Dim E_Message As String
        Dim Result As DialogResult

        ' Errors are ignored only when EXE_Mode is set; otherwise they are raised normally.
        If EXE_Mode Then On Error Resume Next

        Dim DLG As New FontDialog
        ' Limits the sizes offered to 6 through 14 points.
        DLG.MinSize = 6
        DLG.MaxSize = 14
        Dim FS As FontStyle
        FS = 0
        If FontBold Then FS = FS + 1
        If FontItalic Then FS = FS + 2
        DLG.Font = New Font(FontName, FontSize, FS)
        Result = DLG.ShowDialog

        If Result = DialogResult.Cancel Then
            Exit Sub
        ElseIf Result <> DialogResult.OK Then
            E_Message = "An error occurred while retrieving your font."
            MsgBox(E_Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, AFTAppName)
            Exit Sub
        End If

        FontName = DLG.Font.Name
        ' Font.Size is a Single and is converted to an Integer here, so a fractional size is
        ' rounded to a whole number.
        FontSize = DLG.Font.Size
        FontBold = DLG.Font.Bold
        FontItalic = DLG.Font.Italic

        ShowFont()
    End Sub

    Friend Property FormatType() As Integer
        Get
            Return mvarFormatType
        End Get
        Set(ByVal value As Integer)
            mvarFormatType = value

            ' Shows the font and formatting groups for printing, only the separator group for
            ' export, and neither for save, narrowing the window for save.
            Select Case mvarFormatType
                Case 0 ' Print  
                    Me.Text = "Print Content"
                    GBX_Font.Visible = True
                    GBX_FormattingOptions.Visible = True
                    GBX_Format.Visible = False
                    Me.Width = 532
                Case 1 ' Export 
                    Me.Text = "Export Output"
                    GBX_Font.Visible = False
                    GBX_FormattingOptions.Visible = False
                    GBX_Format.Visible = True
                    ' Moves the separator group into the place left by the hidden formatting
                    ' group.
                    GBX_Format.Left = GBX_FormattingOptions.Left
                    Me.Width = 532
                Case 2, 3 ' Save , Save As 
                    Me.Text = "Save Output"
                    GBX_Font.Visible = False
                    GBX_FormattingOptions.Visible = False
                    GBX_Format.Visible = False
                    Me.Width = 325
            End Select
            ' Every case gets the same height; only the width differs.
            Me.Height = 242
        End Set
    End Property

End Class
