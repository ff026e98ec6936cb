' Saves the first selected junction, JctObj(SelectJctArray(1)), as a named custom component in a
' user-chosen database. On load the form fills the database combo, lists the existing components
' of the same junction type in the selected database, and prefills the name box with the
' junction's name. Changing the database reloads that list, and clicking an item copies its name
' into the name box. OK validates and cleans the name, rejects one already in use, stores the
' component through AddComponent, then records the cleaned name on the junction and closes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class DataAddForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' True only while the database combo is being filled, so that its change handler skips
    ''' reloading the list during the fill.
    ''' </summary>
    Private LoadFlag As Boolean

    ''' <summary>
    ''' ErrorCode is passed ByRef to CUSTOM.AddCustomCompData, so the caller sees any error it
    ''' reports and can stop.
    ''' </summary>
    Private Sub AddComponent(ByRef ErrorCode As Integer)

        Dim Index As Integer
        Dim NewName As String
        Dim DbIndex As Integer

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Index = SelectJctArray(1)

        NewName = Me.TXT_Name.Text
        DbIndex = CurrentDBIndex()

        With JctObj(Index)
            ' For junction type 8, the valve source is set to user and both add-loss fields are
            ' zeroed before the data is stored.
            If .JctType = 8 Then
                .JValve.ValveSource = valveSourceEnum.valveSourceUser
                .JValve.AddLossID = 0
                .JValve.AddLossIndex = 0
            End If

        End With

        CUSTOM.AddCustomCompData(DbIndex, Index, NewName, 0, ErrorCode)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Me.Close()
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(510)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        Dim ErrorCode As Integer
        Dim Ret As String
        Dim CleanName As String

        If EXE_Mode Then On Error Resume Next

        ErrorCode = 0

        ' A name made only of spaces counts as empty, since Trim runs before the length test.
        If Len(Trim(Me.TXT_Name.Text)) = 0 Then
            Ret = "Name not entered."
            MsgBox(Ret, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
            Me.TXT_Name.Focus()
            Exit Sub
        Else
            CleanName = Clean_String(Me.TXT_Name.Text)

            ' The duplicate check uses the cleaned name, the same string that is later stored, and
            ' treats any index above zero as taken.
            If CUSTOM.GetCustomCompIndex(CleanName) > 0 Then
                Ret = "That custom name is already in use. Please choose another name."
                MsgBox(Ret, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Exit Sub
            End If
        End If

        Call AddComponent(ErrorCode)
        ' On a nonzero code the junction's CustomName is left unchanged and the form stays open.
        If ErrorCode Then Exit Sub

        With JctObj(SelectJctArray(1))
            .CustomName = CleanName
        End With

        ' Reuses the Cancel handler to close the form.
        Call BTN_Cancel_Click(Me.BTN_Cancel, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Reads the value of the chosen combo entry, not its position in the list.
    ''' </summary>
    Private Function CurrentDBIndex() As Integer
        CurrentDBIndex = Me.CMB_DataBase.AFTListSelectedValue()
    End Function

    Private Sub ChangeDescriptiveText()
        Dim Index As Integer
        Index = SelectJctArray(1)
        Me.LBL_JctType.Text = JunctionTypeText(JctObj(Index).JctType)
        Me.LBL_JctNumber.Text = ToSTR(JctObj(Index).Number)
        Me.LBL_JctName.Text = JctObj(Index).Name
    End Sub

    Private Sub CMB_DataBase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_DataBase.SelectedIndexChanged

        If LoadFlag Then Exit Sub

        Call LoadExistingDatabaseItems()

    End Sub

    Private Sub DataAddForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        With Me.TXT_Name
            If .Visible And .Enabled Then .Focus()
        End With

    End Sub

    Private Sub DataAddForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then

        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 opens the same help topic as the Help button.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If


    End Sub

    Private Sub DataAddForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        Call SetFonts(Me)
        Call AddOrRemoveControlBox(Me, False)

        Me.ForeColor = System.Drawing.SystemColors.WindowText

        ' LoadFlag brackets only the fill, so later user selections reload the list.
        LoadFlag = True
        CUSTOM.LoadUserEngDBCombo(CMB_DataBase, 2, True)
        LoadFlag = False

        ' The list is loaded explicitly below as well, since this assignment raises no change
        ' event when index 0 is already selected.
        Me.CMB_DataBase.SelectedIndex = 0

        Call LoadExistingDatabaseItems()

        Call ChangeDescriptiveText()

        Me.TXT_Name.Text = JctObj(SelectJctArray(1)).Name
        ' Selecting all of the prefilled name lets typing replace it at once.
        Me.TXT_Name.SelectionStart = 0
        Me.TXT_Name.SelectionLength = Len(Me.TXT_Name.Text)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub

    Private Sub LoadExistingDatabaseItems()

        Dim CompType As Integer
        Dim DbIndex As Integer

        If EXE_Mode Then On Error Resume Next

        ' Only components of the selected junction's type are listed.
        CompType = JctObj(SelectJctArray(1)).JctType
        DbIndex = CurrentDBIndex()

        CUSTOM.LoadDBJctsIntoList(Me.LST_ExistingComponents, DbIndex, CompType, True)

    End Sub

    Private Sub LST_ExistingComponents_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_ExistingComponents.SelectedIndexChanged
        ' Picking an existing entry copies its name into the box, which OK will then reject as
        ' already in use unless it is edited.
        Me.TXT_Name.Text = Me.LST_ExistingComponents.AFTListSelectedNameText()
    End Sub
End Class
