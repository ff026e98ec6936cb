'MODULE TITLE:   Global declarations (shared piece)
'DESCRIPTION:    The globals of GlobalMod that both programs use.
'                Compiled by the viewer (002) and the main program (001).
Partial Module GlobalMod

    Friend LoadingForm As CancelForm

    Friend ChempakFileData As Dictionary(Of String, List(Of Object))

    ''' <summary>
    ''' False turns off the user's Control Panel overrides, so formatting through this object is
    ''' identical on every machine.
    ''' </summary>
    Friend CultureInfoObj As Globalization.CultureInfo = New Globalization.CultureInfo("en-US", False)

    Friend MixtureBasis As Integer

    ''' <summary>
    ''' Convert.ToByte throws OverflowException for any character above code 255.
    ''' </summary>
    Friend Function AscB(ByVal value As Char) As Byte
        Return Convert.ToByte(value)
    End Function

    'So that we don't need to suport the Scripting Associated MS-Office DLLs,
    'we need to develop our own function for getting the basename, dirname and
    'basename for the purposes of displying the Files in the List Box.  Here
    'we need to be able to parse Windows-like files using either a back-slash,
    'forward-slash or colon like path and gather the base-name and directory

    ''' <summary>Obtains the Short Name and Folder Name from the File parameter</summary>
    ''' <param name="FullPath">The file name</param>
    ''' <returns>Only the filename portion of the string passed in </returns> 
    Friend Function GetFileNameOnly(ByRef FullPath As String) As String
        Dim ChrPos As Integer, FileLen As Integer
        Dim TempFile As String, LastIndex As Integer

        FileLen = Len(FullPath)
        ' Empty or single-character input is returned unchanged without scanning.
        If FileLen <= 1 Then
            GetFileNameOnly = FullPath
            Exit Function
        End If

        'first remove all but file name
        LastIndex = 0
        ' The scan starts one short of the end, so the last character is never treated as a
        ' separator; "C:\dir\" returns "dir\". Backslash, forward slash and colon split the path.
        For ChrPos = FileLen - 1 To 1 Step -1
            If Mid(FullPath, ChrPos, 1) = "\" Or Mid(FullPath, ChrPos, 1) = "/" Or Mid(FullPath, ChrPos, 1) = ":" Then
                LastIndex = ChrPos
                Exit For
            End If
        Next
        ' LastIndex is the position of the last separator, or 0 if there is none. "C:\a\b.txt" (10
        ' chars, separator at 5) keeps the right 5 chars, "b.txt". A name with no separator comes
        ' back whole.
        GetFileNameOnly = Right(FullPath, FileLen - LastIndex)

    End Function

    ''' <summary>Obtains the Path leaving of the filename from the FullPath File parameter</summary>
    ''' <param name="FullPath">The file name</param>
    ''' <returns>The drive and path string</returns> 
    Friend Function GetFolderPathOnly(ByRef FullPath As String) As String

        Dim FilePart As String
        Dim FolderPart As String

        FilePart = GetFileNameOnly(FullPath)
        ' The folder is whatever precedes the file name. "C:\a\b.txt" gives "C:\a\", then "C:\a"
        ' after one trailing backslash is removed; "C:b.txt" gives "C:".
        FolderPart = Left(FullPath, Len(FullPath) - Len(FilePart))
        If Right(FolderPart, 1) = "\" Then
            FolderPart = Left(FolderPart, Len(FolderPart) - 1)
        End If

        Return FolderPart

    End Function

    <Runtime.InteropServices.DllImport("STMCLC32.DLL", EntryPoint:="_STMPROP@100")>
    Friend Sub StmProp(ByRef IFlag As Integer, ByRef CalcOthr As Integer, ByRef Pres As Double, ByRef Temp As Double, ByRef Enth As Double, ByRef Rho As Double, ByRef Entrop As Double, ByRef Energy As Double, _
     ByRef Qual As Double, ByRef Gibbs As Double, ByRef Cp As Double, ByRef Cv As Double, ByRef Sound As Double, ByRef TCond As Double, ByRef DVisc As Double, ByRef EnthL As Double, ByRef RhoL As Double, _
     ByRef EntL As Double, ByRef EnrgL As Double, ByRef CpL As Double, ByRef CvL As Double, ByRef SoundL As Double, ByRef TCondL As Double, ByRef DViscL As Double, ByRef ErrFlag As Integer)
    End Sub

    ''' <summary>
    ''' Root codes for BuildFilePath; the values are GlobalMod's path codes (APP_DIR, CUR_DIR, ...).
    ''' </summary>
    Friend Enum PathsEnum
        AppDirPath = APP_DIR
        CurrentDirPath = CUR_DIR
        SystemDirPath = SYS_DIR
        DataDirPath = LOG_DIR
        UserAppDataRoot = APP_DATA_DIR
        Special = OTHER_DIR
    End Enum

    Friend AppVer As String

    Friend AppDir As String

    ''' <summary>
    ''' Written in decimal, not as offsets from WM_USER: 402 is &amp;H192 and 404 is &amp;H194.
    ''' </summary>
    Friend Const LB_SETTABSTOPS = 402

    <Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessage")>
    Friend Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
    End Function

End Module
