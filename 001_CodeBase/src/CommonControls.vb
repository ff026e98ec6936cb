'MODULE TITLE:   Common Controls
'DESCRIPTION:    Helpers for forms, dialogs and controls used throughout the program.
Partial Module CommonControls

    ' A message box with a Help button that opens topic HelpContextID of the program's help file.
    ' Buttons holds the button and icon values added together, as for MsgBox.
    Friend Function MsgBoxWithHelp(ByVal Prompt As String, ByVal Buttons As MsgBoxStyle, ByVal HelpContextID As Integer) As MsgBoxResult
        Dim ButtonType As MessageBoxButtons = CType(Buttons And &H7, MessageBoxButtons)
        Dim IconType As MessageBoxIcon = CType(Buttons And &H70, MessageBoxIcon)
        Return CType(MessageBox.Show(Prompt, AFTAppName, ButtonType, IconType, MessageBoxDefaultButton.Button1, 0, HelpFilePath, HelpNavigator.TopicId, CStr(HelpContextID)), MsgBoxResult)
    End Function

    ' The number in the Tag of the checked option button in Container, or NoneChecked when none is
    ' checked.
    Friend Function GetOption(ByVal Container As Control, Optional ByVal NoneChecked As Integer = 0) As Integer
        For Each Ctl As Control In Container.Controls
            Dim Opt As RadioButton = TryCast(Ctl, RadioButton)
            If Opt IsNot Nothing AndAlso Opt.Checked Then Return CInt(Val(CStr(Opt.Tag)))
        Next
        Return NoneChecked
    End Function

End Module
