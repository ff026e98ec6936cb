' Shows an open-file dialog for model files and passes the chosen full path and bare file name
' back through the ByRef arguments. Failures other than a cancel are reported in a message box.
' Also builds the wait message shown while a module license is being searched for.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Module Dialog


	Sub WriteXMLModelFile()
	End Sub
	
	''' <summary>
	''' Returns OK only when a file was chosen. Any other outcome returns Cancel and leaves FullPath
	''' and FileName as they were.
	''' </summary>
	Function BrowseToFile(ByRef DlgTitle As String, ByRef FullPath As String, ByRef FileName As String) As System.Windows.Forms.DialogResult

		Dim Retval As System.Windows.Forms.DialogResult
		Dim ErrorMessage As String
		
		Dim Odlg As New System.Windows.Forms.OpenFileDialog
		
		AddHandler Odlg.HelpRequest, AddressOf OnFileOPen_HelpClick
		
		'Set the flags
		Odlg.ReadOnlyChecked = False
		' The dialog itself rejects typed names of files that do not exist, so a returned path
		' names an existing file.
		Odlg.CheckFileExists = True
		Odlg.ShowHelp = True
		Odlg.Title = DlgTitle
		Odlg.Filter = "RENVEVIA Arrow (*.aro)|*.aro|Arrow Superfile (*.asf)|*.asf|RENVEVIA Titan (*.ttn)|*.ttn|All (*.*)|*.*"
		Odlg.DefaultExt = ".aro"
		' FilterIndex is 1-based, so 1 selects the .aro entry, matching the wildcard name below.
		Odlg.FilterIndex = 1
		Odlg.FileName = "*.aro"
		
		'Set the dialog to use the current folder.
		Dim curr_dir As String = System.Environment.CurrentDirectory
		' Ensures a trailing separator, e.g. "C:\Work" becomes "C:\Work\", while "C:\" is left
		' unchanged.
		If Right(curr_dir, 1) <> "\" Then
			curr_dir = curr_dir & "\"
		End If
		Odlg.InitialDirectory = curr_dir
		
		'Show the dialog and get result.
		Retval = Odlg.ShowDialog
		If Retval = System.Windows.Forms.DialogResult.OK Then
			FullPath = Odlg.FileName
			FileName = Odlg.SafeFileName
			BrowseToFile = Retval
		Else
			' A cancel, or no pending runtime error, ends quietly without a message.
			If Err.Number = 0 Or Retval = System.Windows.Forms.DialogResult.Cancel Then
				'No errors have occurred. Proceed as is.
			Else
				ErrorMessage = "The following error occurred while opening the file:" & vbCrLf & vbCrLf
				' The text that CMDialogErrorCheck returns for the error number is indented six
				' spaces under the heading line.
				ErrorMessage = ErrorMessage & Space(6) & CMDialogErrorCheck(Err.Number)
				MsgBox(ErrorMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
			End If
			BrowseToFile = System.Windows.Forms.DialogResult.Cancel
		End If
		' Reached on both the success and the cancel path, after the return value has been set.
		Odlg.Dispose()
    End Function


    Function GetCopyProtectionText(ByVal LocalModule As ModuleEnum) As String
        Select Case LocalModule
            Case ModuleEnum.ModuleGSC
                Return "Looking for GSC module license. This may take a minute or two. Please wait."

            Case ModuleEnum.ModuleSSL
                Return "Looking for SSL module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModulePFA
                Return "Looking for PFA module license. This may take a minute or two. Please wait."

            Case ModuleEnum.ModuleXTS
                Return "Looking for XTS module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModuleAPS
                Return "Looking for APS module license. This may take a minute or two. Please wait."
            Case ModuleEnum.ModuleANS
                Return "Looking for ANS module license. This may take a minute or two. Please wait."

            ' Any module value not listed above gets the combined application-and-module text.
            Case Else
                Return "Looking for application and module licenses. This may take a minute or two. Please wait."

        End Select
    End Function


End Module
