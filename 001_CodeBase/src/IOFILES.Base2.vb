Option Compare Text
Option Strict Off
Option Explicit On

Partial Module IOFILES

    ''' <summary>
    ''' The primary database is DatabaseObj(1), set up from DefInternalDBFile (SetStaticDatabases).
    ''' Its file name is kept in the [Primary Database] section of the INI file; a name read back
    ''' is used only when that file exists, otherwise the default file stays. StartForm removes
    ''' the section from an INI made from the template.
    ''' </summary>
    Public Sub Read_INI_Primary()

        Dim bufWork As New System.Text.StringBuilder(1024)
        Dim PrimaryFile As String

        If EXE_Mode Then On Error Resume Next

        GetPrivateProfileString("Primary Database", "File Name", "", bufWork, bufWork.Capacity, INI_FileName)
        PrimaryFile = Trim(bufWork.ToString())
        If Len(PrimaryFile) > 0 AndAlso FileExists(PrimaryFile) Then
            DefInternalDBFile = PrimaryFile
        End If

    End Sub

    Public Sub Write_INI_Primary()

        'DESCRIPTION: save the primary database name in the aft.ini file

        Dim Evaluation As Integer
        Dim ErrorMessage As String

        If NumDatabases < 1 Then Exit Sub
        If DatabaseObj(1) Is Nothing Then Exit Sub

        Evaluation = WritePrivateProfileString("Primary Database", "File Name", DatabaseObj(1).FileName, INI_FileName)
        If Evaluation = 0 Then
            ErrorMessage = "Updating Primary Database in INI file failed - this is typically caused by a write protected file."
            MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The recovery file of the model in work. This version keeps none (its auto save, CAutoSave,
    ''' saves the model file itself), so there is nothing to delete when a new model is started.
    ''' </summary>
    Public Sub DeleteRecoveryFile()
    End Sub

End Module
