Option Strict Off
Option Explicit On

''' <summary>
''' Module-level state means only one folder dialog can run at a time, because the callback reads
''' the start path from the shared field below.
''' </summary>
Module Browser
    '-----------------------------------------------------------------------------
    'SYSTEM CONTENT FOLDER RETRIVAL FUNCTIONS
    '-----------------------------------------------------------------------------
    Private mstrStartPath As String
    ''' <summary>
    ''' BrowseForFolder returns 0 on success and 1208 for every failure, including a cancelled
    ''' dialog, so callers cannot tell the two apart.
    ''' </summary>
    Private Const conNoError As Long = 0
    ''' <summary>
    ''' This buffer size is used for the display name, the returned path and the status text, so
    ''' paths longer than 260 characters are cut short.
    ''' </summary>
    Private Const conMaxPath As Integer = 260
    Private Const conErrorExtendedError As Long = 1208

    '-----------------------------------------------------------------------------
    'BROWSE FOR FOLDER CONSTANTS AND VARIABLES
    '-----------------------------------------------------------------------------
    Private Const BFFM_INITIALIZED As Integer = 1
    Private Const BFFM_SELCHANGED As Integer = 2
    Private Const WM_USER As Integer = &H400
    ''' <summary>
    ''' The dialog messages are offsets from WM_USER and are sent to the dialog window that the
    ''' callback receives.
    ''' </summary>
    Private Const BFFM_SETSTATUSTEXT As Integer = (WM_USER + 100)
    Private Const BFFM_ENABLEOK As Integer = (WM_USER + 101)
    Private Const BFFM_SETSELECTION As Integer = (WM_USER + 102)
    'Browse proc options
    Private Const BIF_RETURNONLYFSDIRS As Long = &H1
    Private Const BIF_DONTGOBELOWDOMAIN As Long = &H2
    Private Const BIF_STATUSTEXT As Long = &H4
    Private Const BIF_RETURNFSANCESTORS As Long = &H8
    Private Const BIF_BROWSEFORCOMPUTER As Long = &H1000
    Private Const BIF_BROWSEFORPRINTER As Long = &H2000

    Private Const CSIDL_DESKTOP As Integer = &H0
    Private Const CSIDL_PROGRAMS As Integer = &H2
    Private Const CSIDL_CONTROLS As Integer = &H3
    Private Const CSIDL_PRINTERS As Integer = &H4
    Private Const CSIDL_PERSONAL As Integer = &H5
    Private Const CSIDL_FAVORITES As Integer = &H6
    Private Const CSIDL_STARTUP As Integer = &H7
    Private Const CSIDL_RECENT As Integer = &H8
    Private Const CSIDL_SENDTO As Integer = &H9
    Private Const CSIDL_BITBUCKET As Integer = &HA
    Private Const CSIDL_STARTMENU As Integer = &HB
    Private Const CSIDL_DESKTOPDIRECTORY As Integer = &H10
    Private Const CSIDL_DRIVES As Integer = &H11
    Private Const CSIDL_NETWORK As Integer = &H12
    Private Const CSIDL_NETHOOD As Integer = &H13
    Private Const CSIDL_FONTS As Integer = &H14
    Private Const CSIDL_TEMPLATES As Integer = &H15
    Private Const CSIDL_COMMON_STARTMENU As Integer = &H16
    Private Const CSIDL_COMMON_PROGRAMS As Integer = &H17
    Private Const CSIDL_COMMON_STARTUP As Integer = &H18
    Private Const CSIDL_COMMON_DESKTOPDIRECTORY As Integer = &H19
    Private Const CSIDL_APPDATA As Integer = &H1A
    Private Const CSIDL_PRINTHOOD As Integer = &H1B

    Friend Declare Function SHGetSpecialFolderLocation Lib "Shell32.DLL" (ByVal hwndOwner As Long, ByVal Folder As Long, ByRef idl As Long) As Long
    Private Declare Function SHGetPathFromIDList Lib "Shell32.DLL" (ByVal idl As Long, ByVal Path As String) As Long
    Private Declare Function SHBrowseForFolder Lib "Shell32.DLL" (ByRef bi As BROWSEINFO) As Long
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Long, ByVal wMsg As Long, ByVal wParam As Long, ByVal lParam As Long) As Long
    Private Declare Function SendMessageStr Lib "user32" Alias "SendMessageA" (ByVal hWnd As Long, ByVal wMsg As Long, ByVal wParam As Long, ByVal lParam As String) As Long
    Private Declare Function GlobalFree Lib "kernel32" (ByVal hMem As Long) As Long

    '-----------------------------------------------------------------------------
    'USER DEFINED DATA TYPES
    '-----------------------------------------------------------------------------
    Private Delegate Function CallBackDelegate(ByVal hWnd As Long, ByVal lngMsg As Long, ByVal lngParam As Long, ByVal lngData As Long) As Long
    ''' <summary>
    ''' The shell reads this structure by position, so the field order must stay as it is.
    ''' </summary>
    Private Structure BROWSEINFO
        Dim hwndOwner As Long
        Dim pidlRoot As Long
        Dim strDisplayName As String
        Dim strTitle As String
        Dim ulFlags As Long
        ''' <summary>
        ''' The dialog calls this delegate with BFFM_INITIALIZED when it opens and with
        ''' BFFM_SELCHANGED after each selection.
        ''' </summary>
        Dim lpfn As CallBackDelegate
        Dim lParam As Long
        Dim iImage As Long
    End Structure

    '-----------------------------------------------------------------------------
    'Name: BrowseForFolder
    'Action: Opens folder dialog box
    'Input: lngCSIdl - special folder ID to start in
    '           lngBifFlags - Options for the dialog box
    '           strFolder - string to be used to receive folder selected by user
    '-----------------------------------------------------------------------------
    Friend Function BrowseForFolder(ByVal lngCSIdl As Long, _
                                    ByVal lngBifFlags As Long, _
                                    ByRef strFolder As String, _
                                    Optional ByVal strTitle As String = "Select Folder", _
                                    Optional ByVal hWnd As Long = 0, _
                                    Optional ByVal strStartLoc As String = "") As Long
        Dim bi As BROWSEINFO
        Dim pidl As Long

        'Save location to start the Browse at:
        mstrStartPath = strStartLoc
        'Gets the PIDL from the CSIDL of the start folder
        If SHGetSpecialFolderLocation(hWnd, lngCSIdl, pidl) = conNoError Then
            'Fill BrowseInfo structure
            bi.hwndOwner = hWnd
            ' The dialog shows only the root folder and what lies below it, so CSIDL_DESKTOP gives
            ' the whole namespace.
            bi.pidlRoot = pidl
            ' The buffer must be allocated before the call because the shell writes the chosen
            ' item's name into it.
            bi.strDisplayName = Space(conMaxPath)
            bi.strTitle = strTitle
            bi.ulFlags = lngBifFlags 'Window type flag
            ' The callback uses mstrStartPath, so that field has to be set before the dialog
            ' opens.
            bi.lpfn = AddressOf CallBackFunction

            ' The returned value replaces the root value in pidl, and it is 0 when the user
            ' cancels.
            pidl = SHBrowseForFolder(bi) 'Bring up dialog box

            If pidl Then 'OK button was clicked
                strFolder = Space(conMaxPath) 'Create buffer for API call

                'Check retun value for path or ID
                If SHGetPathFromIDList(pidl, strFolder) Then
                    strFolder = TrimNull(strFolder)
                    BrowseForFolder = conNoError
                Else
                    ' If the item has no file-system path, such as a computer, its display name is
                    ' returned instead, and this still counts as success.
                    strFolder = TrimNull(bi.strDisplayName)
                    BrowseForFolder = conNoError
                End If
            Else
                BrowseForFolder = conErrorExtendedError
            End If
            ' This frees the item the dialog returned, and on cancel the value passed is 0.
            Runtime.InteropServices.Marshal.FreeCoTaskMem(New IntPtr(pidl)) 'Free the memory
            Runtime.InteropServices.Marshal.FreeCoTaskMem(New IntPtr(bi.pidlRoot))
        Else
            ' If the start folder cannot be resolved, no dialog is shown.
            BrowseForFolder = conErrorExtendedError
        End If
    End Function 'BrowseForFolder

    '--------------------------------------------------------------------------------
    'Name: GetPathString
    'Purpose:   Brings up dialog box of start folder to get path of a file, external app
    'Inputs:    PathType - lets programmer get path of file or other external files
    'Returns:   Path platform, extension of file
    '--------------------------------------------------------------------------------
    Friend Function GetPathString(ByVal PathType As Integer, _
                                  Optional ByVal Title As String = "Select folder", _
                                  Optional ByVal StartFolder As String = "") As String

        Dim strPath As String           'The path of the folder we get back
        Dim lngRet As Long              'return value of browse for folder
        Dim lngFlags As Long            'flags controlling the look and feel
        Dim lngCSIDL As Long            'variable for system locations
        Dim sTitle As String            'Title description for the browse dialog box
        Dim sStartFolder As String      'The folder to start the browse in

        strPath = ""          'The path of the folder we get back
        sTitle = Title        'Title description for the browse dialog box

        ' An empty start folder falls back to the application's own folder.
        If StartFolder = "" Then
            sStartFolder = Trim(My.Application.Info.DirectoryPath)
        Else
            sStartFolder = StartFolder
        End If

        'Flags options in the dialog box(determine path o file)
        If PathType = 1 Then
            lngCSIDL = CSIDL_DESKTOP
            lngFlags = BIF_RETURNONLYFSDIRS Or BIF_STATUSTEXT
        ElseIf PathType = 2 Then
            lngCSIDL = CSIDL_DESKTOP
            lngFlags = BIF_STATUSTEXT Or BIF_BROWSEFORCOMPUTER
        End If

        'Bring up the Browse for folder dialog
        lngRet = BrowseForFolder(lngCSIDL, lngFlags, strPath, sTitle, 0, sStartFolder)

        'If all went well
        If lngRet = conNoError Then
            GetPathString = strPath 'Pass path back to caller
        Else
            ' Cancel and failure both return this marker rather than an empty string, so callers
            ' must test for it.
            GetPathString = "*/*Error" 'Error do not return path
        End If
    End Function 'GetPathString

    '-----------------------------------------------------------------------------
    'Name: TrimNull
    'Action: removes the null character
    'Input:  string to be trimmed
    '-----------------------------------------------------------------------------
    Private Function TrimNull(ByVal strValue As String) As String
        Dim iPos As Integer

        'Find null
        iPos = InStr(strValue, vbNullChar)
        ' For example, "C:\Data" followed by a null and spaces gives "C:\Data", a leading null
        ' gives "", and a string with no null is returned unchanged, trailing spaces included.
        Select Case iPos
            Case Is > 1
                TrimNull = Left(strValue, iPos - 1)

            Case 0
                TrimNull = strValue 'No null found

            Case 1
                TrimNull = ""

            Case Else
                TrimNull = ""
        End Select
    End Function 'TrimNull

    '-----------------------------------------------------------------------------
    'Name: Callback Function
    'Name: Browse for folder dialog box
    'Action: set options for the dialog box
    '-----------------------------------------------------------------------------
    Private Function CallBackFunction(ByVal hWnd As Long, ByVal lngMsg As Long, ByVal lngParam As Long, ByVal lngData As Long) As Long
        Dim strOut As String 'buffer for function
        Select Case lngMsg
            ' OK starts disabled, and the dialog then jumps to the saved start path, which raises
            ' a selection change.
            Case BFFM_INITIALIZED
                EnableOK(hWnd, False)
                SetSelection(hWnd, mstrStartPath)
            ' Here lngParam holds the new selection, and OK is enabled only when that item has a
            ' file-system path.
            Case BFFM_SELCHANGED
                strOut = Space(conMaxPath)
                If SHGetPathFromIDList(lngParam, strOut) Then
                    'Remove null and display path
                    strOut = TrimNull(strOut)
                    SetStatus(hWnd, strOut)
                    EnableOK(hWnd, True)
                Else
                    SetStatus(hWnd)
                    EnableOK(hWnd, False)
                End If
        End Select
        ' The callback returns 0 for every message.
        CallBackFunction = 0
    End Function 'CallBackFunction

    '-----------------------------------------------------------------------------
    'SetStatus:
    'Purpose: Set text in the status portion of dialog box
    'Inputs:  hWnd - Handle to window to send message to
    '         strText - New text to display
    '-----------------------------------------------------------------------------
    Private Sub SetStatus(ByVal hWnd As Long, Optional ByVal strText As String = vbNullString)
        ' Calling this without text clears the status line, which only appears when BIF_STATUSTEXT
        ' is set.
        Call SendMessageStr(hWnd, BFFM_SETSTATUSTEXT, 0, strText)
    End Sub 'SetStatus

    '-----------------------------------------------------------------------------
    'EnableOK:
    'Purpose:   Enables or disables the OK button in the dialog.
    'Inputs:    hWnd - Handle to window to send message to
    '           fEnable - Boolean to indicate enable or disable
    '-----------------------------------------------------------------------------
    Private Sub EnableOK(ByVal hWnd As Long, ByVal fEnable As Boolean)
        Dim lngEnable As Long

        If fEnable Then
            lngEnable = 1
        Else
            lngEnable = 0
        End If
        SendMessage(hWnd, BFFM_ENABLEOK, 0, lngEnable)
    End Sub 'EnableOK

    ''' <summary>
    ''' A wParam of 1 tells the dialog that lParam is a path string, while 0 means a numeric item
    ''' ID, so a start path made only of digits is sent as a number.
    ''' </summary>
    Private Function SetSelection(ByVal hWnd As Long, ByVal varSel As Object) As Long
        If IsNumeric(varSel) Then
            SendMessage(hWnd, BFFM_SETSELECTION, 0, CLng(varSel))
        Else
            SendMessageStr(hWnd, BFFM_SETSELECTION, 1, CStr(varSel & ""))
        End If
        SetSelection = 0
    End Function

End Module
