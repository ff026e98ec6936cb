Option Strict Off
Option Explicit On
Partial Module COMMON

    ' The message box forms the newer windows call: buttons, icon, owner window, help topic and
    ' default button, with the answer handed back. In batch mode the message is queued like the
    ' other ShowMessage and OK is answered.
    Public Function ShowMessage(ByVal msg As String, _
                                Optional ByVal ButtonType As MessageBoxButtons = MessageBoxButtons.OK, _
                                Optional ByVal IconType As MessageBoxIcon = MessageBoxIcon.None, _
                                Optional ByVal Owner As IWin32Window = Nothing, _
                                Optional ByVal HelpTopic As HelpSource.HelpEnum = HelpSource.HelpEnum.None, _
                                Optional ByVal DefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1, _
                                Optional ByVal Details As String = Nothing) As DialogResult

        If Not EmptyString(Details) Then msg = msg & vbCrLf & vbCrLf & Details

        If BatchMode Then
            BatchErrorArrayString = "  - " & msg
            AddStringToBatchErrorArray(BatchErrorArrayString)
            Return DialogResult.OK
        End If

        Cursor.Current = Cursors.Default
        If Owner Is Nothing Then Owner = FORMMDI
        Dim Topic As New HelpSource.HelpTopic(HelpTopic)
        If HelpTopic = HelpSource.HelpEnum.None Then
            Return MessageBox.Show(Owner, msg, AFTAppName, ButtonType, IconType, DefaultButton)
        ElseIf Topic.PageName Is Nothing Then
            Return MessageBox.Show(Owner, msg, AFTAppName, ButtonType, IconType, DefaultButton, 0, HelpFilePath)
        Else
            Return MessageBox.Show(Owner, msg, AFTAppName, ButtonType, IconType, DefaultButton, 0, HelpFilePath, HelpNavigator.Topic, Topic.PageName)
        End If

    End Function

    ' The same for a message built in a StringBuilder.
    Public Function ShowMessage(ByVal msg As System.Text.StringBuilder, _
                                Optional ByVal ButtonType As MessageBoxButtons = MessageBoxButtons.OK, _
                                Optional ByVal IconType As MessageBoxIcon = MessageBoxIcon.None, _
                                Optional ByVal Owner As IWin32Window = Nothing, _
                                Optional ByVal HelpTopic As HelpSource.HelpEnum = HelpSource.HelpEnum.None, _
                                Optional ByVal DefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1, _
                                Optional ByVal Details As String = Nothing) As DialogResult
        Return ShowMessage(msg.ToString(), ButtonType, IconType, Owner, HelpTopic, DefaultButton, Details)
    End Function

    ' The same without a help topic.
    Public Function ShowMessage(ByVal msg As String, ByVal ButtonType As MessageBoxButtons, ByVal IconType As MessageBoxIcon, _
                                ByVal Owner As IWin32Window, ByVal DefaultButton As MessageBoxDefaultButton) As DialogResult
        Return ShowMessage(msg, ButtonType, IconType, Owner, HelpSource.HelpEnum.None, DefaultButton)
    End Function

    ' An error caught by a window: its message, after the caller's own text when there is one.
    Public Sub ShowMessage(ByVal ex As Exception, Optional ByVal Owner As IWin32Window = Nothing, Optional ByVal Context As String = "")
        Dim msg As String = ex.Message
        If Not EmptyString(Context) Then msg = Context & vbCrLf & vbCrLf & msg
        ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Owner)
    End Sub

    ' The largest and smallest magnitudes of Array(1 To MaxIndex), the 1-based output arrays
    ' of the main program.
    Friend Sub Find_MaxMin_AbsoluteValues_In_Array(ByVal Array() As Double, ByVal MaxIndex As Integer, ByRef MaxValue As Double, ByRef MinValue As Double)
        Find_MaxMin_AbsoluteValues_In_Array(Array, 1, MaxIndex, MaxValue, MinValue)
    End Sub

    ' Selects the item of a list box that Find_ListBox_ListIndex finds for ListBox_Text (with the
    ' same matching flags), as Change_ComboBox_ListIndex does for a combo box. False means the text
    ' was not found and the selection was kept.
    Friend Function Change_ListBox_ListIndex(ByVal List1 As ListBox, ByVal ListBox_Text As String, Optional ByVal MatchFlag1 As Boolean = False, Optional ByVal MatchFlag2 As Boolean = False, Optional ByVal Reserved3 As Boolean = False) As Boolean
        Dim NewIndex As Integer = Find_ListBox_ListIndex(List1, ListBox_Text, MatchFlag1, MatchFlag2)
        If NewIndex < 0 Then Return False
        List1.SelectedIndex = NewIndex
        Return True
    End Function

End Module
