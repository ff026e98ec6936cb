Option Strict Off
Option Explicit On

Module VERSION

    Public Sub SetDemoColors()
    End Sub


    ''' <summary>
    ''' Returns True for junction type codes 1 through 17, 20, 21 and 26, and False for every other
    ''' value, such as 0, 18, 22 to 25 or a negative number. The ByRef argument is only read.
    ''' </summary>
    Public Function IsJctTypeValidForApp(ByRef JctType As Integer) As Boolean
        Select Case JctType
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17
                Return True
            Case 20, 21
                Return True
            Case 26
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Sub SetupPSIM()


    End Sub

    ''' <summary>
    ''' Only delegates to HideDemoMenus.
    ''' </summary>
    Public Sub SetupDemo()
        HideDemoMenus()
    End Sub
    ''' <summary>
    ''' VersionType selects 0 to 8; any other value returns an empty string. AFTAppName, AppName
    ''' and AppNameVer are read from the globals, so SetVersionInfo must run first.
    ''' </summary>
    Public Function GetAppVersionString(ByRef VersionType As Integer) As String
        '********************************************************************************
        'Description: Returns pieces or all of the version string
        '
        'Parameters: VersionType - selects which piece of the version string is returned
        '
        'Returns:   VersionString
        '********************************************************************************
        Dim AppVersion As String = "Version 6"
        Dim BuildVersion As String = "(2018.02.21)"

        Dim locVersionString As String = ""
        Dim AppVersionString As String
        Dim pos As Integer
        Dim VersionString As String
        Dim MaxPipesString As String

        MaxPipesString = ""
        ' A pipe-count tag is added only when the pipe limit is exactly 25. With any other limit
        ' MaxPipesString stays empty, and the Len checks below skip it.
        If GlobalMod.MaxAllowedPipes = 25 Then
            MaxPipesString = "(25 pipes)"
        End If

        If VersionType = 0 Then
            'Demo '
            If GlobalMod.ViewerVersion Then
                ' When ViewerVersion is set, SetVersionInfo ends AFTAppName with " Viewer", which
                ' is 7 characters. Cutting 7 characters here removes that suffix before the
                ' version is appended.
                VersionString = Trim(Left(GlobalMod.AFTAppName, Len(GlobalMod.AFTAppName) - 7)) & " " & AppVersion
            Else
                If GlobalMod.DemoType = 0 Then
                    VersionString = GlobalMod.AFTAppName & " " & AppVersion
                Else
                    ' With a non-zero DemoType, the last five characters of AFTAppName are dropped
                    ' before the version is appended.
                    VersionString = Left(GlobalMod.AFTAppName, Len(GlobalMod.AFTAppName) - 5) & " " & AppVersion
                End If
            End If
            If Len(MaxPipesString) > 0 Then
                VersionString = VersionString & " " & MaxPipesString
            End If
            If Len(locVersionString) > 0 Then
                VersionString = VersionString & " " & locVersionString
            End If
            ' Example with DemoType 0, no viewer flag and a limit other than 25: "RENVEVIA Arrow",
            ' then " Version 6", then a space and the parenthesised build string.
            If Len(BuildVersion) > 0 Then
                VersionString = VersionString & " " & BuildVersion
            End If
        ElseIf VersionType = 1 Then
            'VersionNumberOnly
            VersionString = AppVersion
            If Len(MaxPipesString) > 0 Then
                VersionString = VersionString & " " & MaxPipesString
            End If
            VersionString = Trim(VersionString)
        ElseIf VersionType = 2 Then
            VersionString = BuildVersion
        ElseIf VersionType = 3 Then
            VersionString = AppVersion
            If Len(BuildVersion) > 0 Then
                VersionString = VersionString & " " & BuildVersion
            End If
        ElseIf VersionType = 4 Then
            If locVersionString.Length > 0 Then
                VersionString = BuildVersion & " " & locVersionString
            Else
                VersionString = BuildVersion
            End If
            VersionString = Trim(VersionString)
        ElseIf VersionType = 5 Then
            ' Types 5 and 6 read AppName and AppNameVer, which never carry the Viewer or Student
            ' suffix that AFTAppName can have.
            VersionString = "RENVEVIA " & AppName
        ElseIf VersionType = 6 Then
            VersionString = "RENVEVIA " & AppNameVer
            VersionString = "RENVEVIA " & AppNameVer
        ElseIf VersionType = 7 Then
            ' InStr is 1-based, so pos is 8 for "Version 6". That index goes to
            ' CommonStrings.RightX, and the result is trimmed.
            pos = InStr(AppVersion, " ")    'The first space after Version...
            VersionString = Trim(CommonStrings.RightX(AppVersion, pos))
        ElseIf VersionType = 8 Then
            ' Type 8 ignores the globals and uses the assembly's Major.Minor.Build. For example,
            ' Major 6, Minor 2 and Build 0 give "6.2.0".
            VersionString = My.Application.Info.Version.Major _
                & "." & My.Application.Info.Version.Minor _
                & "." & My.Application.Info.Version.Build
        Else
            VersionString = ""
        End If

        'Return the version string
        GetAppVersionString = VersionString


    End Function

    Public Function DemoOption1Valid() As Boolean


    End Function

    Public Function DemoOption2Valid() As Boolean

    End Function


    ''' <summary>
    ''' Builds a block of lines joined by vbCrLf. The full form adds third-party notices. The short
    ''' form ends with a pointer to Help/About instead.
    ''' </summary>
    Public Function GetCopyrightInfo(Optional ByVal ShowFullInfo As Boolean = False) As String

        Dim CopyrightInfo As String

        'Get Copyright Info
        CopyrightInfo = "Copyright © 1994-2018"
        CopyrightInfo = CopyrightInfo & vbCrLf & "Acme Software Corporation."
        ' IsAutomatedSizingUsedAny is called separately here and on the full-info path, so its
        ' extra notice lines follow whatever it returns on each call.
        If IsAutomatedSizingUsedAny() Then CopyrightInfo = CopyrightInfo & vbCrLf & "Powered by IntelliFlow® technology."
        If ShowFullInfo Then
            CopyrightInfo = CopyrightInfo & vbCrLf & "Portions Copyright © Microsoft Corporation."
            CopyrightInfo = CopyrightInfo & vbCrLf & "Portions Copyright © Madison Technical Software"
            CopyrightInfo = CopyrightInfo & vbCrLf & "Chempak is a trademark of Madison Technical Software."
            If IsAutomatedSizingUsedAny() Then CopyrightInfo = CopyrightInfo & vbCrLf & "Portions Copyright © Vanderplaats Research && Development, Inc."
        End If

        CopyrightInfo = CopyrightInfo & vbCrLf & "All Rights Reserved."
        If Not ShowFullInfo Then CopyrightInfo = CopyrightInfo & vbCrLf & "See Help/About for additional details."

        'Return CopyrightInfo
        GetCopyrightInfo = CopyrightInfo
    End Function

    ''' <summary>
    ''' The pieces are joined with no line breaks, so each piece starts with a space to keep the
    ''' words apart.
    ''' </summary>
    Public Function GetWarningText() As String

        Dim WarningString As String

        WarningString = "Warning:  This product is licensed to you pursuant to the terms of the Acme"
        WarningString = WarningString & " Software license agreement included with the original software,"
        WarningString = WarningString & " and is protected by copyright law and"
        WarningString = WarningString & " international treaties. Unauthorized reproduction or distribution"
        WarningString = WarningString & " may result in severe civil and criminal penalties, and will be"
        WarningString = WarningString & " prosecuted to the maximum extent possible under the law."

        'Return WarningString
        GetWarningText = WarningString

    End Function

    ''' <summary>
    ''' All version globals are set here, so GetAppVersionString and anything else reading AppName,
    ''' AFTAppName or AppDir depends on this running first.
    ''' </summary>
    Public Sub SetVersionInfo()

        '******************************************************
        'Description: Puts version info into the globals.  All such info should be put
        '             here ONLY
        '
        'Parameters: None
        '
        'Returns: none
        '******************************************************

        Dim VersionSuffix As String

        'For demo
        ViewerVersion = False
        VersionSuffix = ""
        AcademicVersion = False
        ComplexityLevel = EnumComplexity.Standard

        ' AcademicVersion is tested after ViewerVersion, so if both were True the suffix would be
        ' " Student".
        If ViewerVersion Then VersionSuffix = " Viewer"
        If AcademicVersion Then VersionSuffix = " Student"

        'Name of the app itself
        AppName = "Arrow"
        AppNameVer = "Arrow 6"
        AppVersion = "06060218"
        ' With an empty suffix this gives "RENVEVIA Arrow", and AFTAppNameVer gives "RENVEVIA
        ' Arrow 6".
        AFTAppName = "RENVEVIA " & AppName & VersionSuffix
        AFTAppNameVer = "RENVEVIA " & AppNameVer & VersionSuffix


        DemoType = 0
        ChempakVersionRequired = "1.2"
        'Application release date
        AppRD = Format(Today(), "yyyyMMdd")

        ' The version number and the program folder the file paths are built from (BuildFilePath).
        AppVer = "6"
        ' The folder of the running executable, read at the time of this call.
        AppDir = My.Application.Info.DirectoryPath

    End Sub

    Public Function ConfirmDemoForm() As Integer

    End Function

    Public Sub ShowSupportForm()

        ' ShowDialog blocks the caller until the support form is closed.
        Dim theSupportForm As New SupportForm

        theSupportForm.ShowDialog()

    End Sub


    ''' <summary>
    ''' Always returns -1.
    ''' </summary>
    Public Function CheckDemoOK() As Integer

        Dim theResult As Integer

        theResult = -1


        CheckDemoOK = theResult

    End Function


    Public Sub DBReview()
        ' The wait cursor is set before the form is created, so it shows while the form is being
        ' constructed.
        Cursor.Current = Cursors.WaitCursor
        Dim theShowDBForm As New ShowDBForm
        theShowDBForm.ShowDialog()

    End Sub


    ''' <summary>
    ''' Rnd returns a value in [0, 1), so (Max - 1 + 1) * Rnd + 1 lies in [1, Max + 1), and Int
    ''' floors it to 1..Max. For example, Max = 6 and Rnd = 0.99 give 6.94, which becomes 6. With
    ''' Max = 0 the result is always 1.
    ''' </summary>
    Public Function GetRand(ByVal Max As Integer) As Integer

        '******************************************************
        'Description:This routine can be used for Images and other features of the program.
        '            Images will be randomly displayed - this will changed the user experience
        '            for the user.
        '
        'Parameters: Max - Top of the range for Random Number Generation - Use Int function
        '                    in VB since we need INTEGER numbers
        '
        'Returns:   Random number from 1 to Max
        '
        'Note: Use VB INT Function to get integer values for this function


        Dim RandomNumber, Min As Integer
        'Label the max number as Max, and the min as 1
        Min = 1
        'This statement will return a Random Number between 1 and Max
        RandomNumber = Int((Max - Min + 1) * Rnd() + Min)
        'Return the Random Number
        GetRand = RandomNumber

    End Function

    ''' <summary>
    ''' Works through the FORMMenus default instance, hiding the how-to-order and change-demo-option
    ''' items on its Help toolbar.
    ''' </summary>
    Private Sub HideDemoMenus()

        FORMMenus.tb_Help_HowtoOrder.Visible = False
        FORMMenus.tb_Help_ChangeDemoOption.Visible = False

    End Sub

    Public Sub ShowDBFromCnnct(ByVal FileDescr As String)
        Cursor.Current = Cursors.WaitCursor
        Dim theShowDBForm As New ShowDBForm

        ' The label shows the file name that CUSTOM.GetDBFileName returns for the description. The
        ' description itself goes in the name label.
        theShowDBForm.LBL_DBFileName.Text = CUSTOM.GetDBFileName(FileDescr)

        theShowDBForm.LBL_DBName.Text = FileDescr
        'Set enabled flags
        theShowDBForm.BTN_Show.Enabled = True
        theShowDBForm.BTN_Print.Enabled = True
        theShowDBForm.ShowDialog()

    End Sub

    Public Sub ShowDemoForm()


    End Sub

    Public Sub ShowOrderForm()


    End Sub

    Public Sub CostDBCreate()
        Cursor.Current = Cursors.WaitCursor
        Dim theCostDatabaseForm As New CostDatabaseForm
        theCostDatabaseForm.ShowDialog()

    End Sub

    Public Sub DBManager()
        Cursor.Current = Cursors.WaitCursor
        Dim theDBManagerForm As New DatabaseManagerForm
        theDBManagerForm.ShowDialog()

    End Sub


    ''' <summary>
    ''' Lines are written to StringArray(NumArray), with NumArray advanced by Incr before each
    ''' write, so index 0 is never filled. StringSize must stay at least the number of lines added,
    ''' because every write goes into the fixed buffer before the final resize.
    ''' </summary>
    Public Sub BuildKeyboardString(ByRef StringArray() As String, ByRef NumArray As Integer)
        '---------------------------------------------------------------
        Const StringSize As Integer = 100  'Add to this as needed
        NumArray = 0
        ' ReDim with upper bound 100 creates slots 0 to 100, discarding any array the caller
        ' passed in.
        ReDim StringArray(StringSize)
        'For Selection Tool
        Incr(NumArray)
        StringArray(NumArray) = "Selection  - Default Mode (No Tool)"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "CTRL key – If items are not selected - will add items to existing selection."
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "CTRL key – If items are selected - will remove items from existing selection."
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "SHIFT key – Always adds items to existing selection"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "Drag Left to Right - Selects all objects completely inside the box"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "Drag Right to Left - Selects all objects completely or partially inside the box"
        Incr(NumArray)
        ' Empty entries separate the groups of shortcuts in the help listing.
        StringArray(NumArray) = ""
        'For Pipe Drawing Tool
        Incr(NumArray)
        StringArray(NumArray) = "Pipe Drawing Tool"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "Double-clicking tool - Tool remains active"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "SHIFT key (with orthogonal drawing off) - Draws horizontal or vertical pipes"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "SHIFT key (drawing new pipe with orthogonal drawing on) - Flips the pipe's vertex"
        Incr(NumArray)
        StringArray(NumArray) = ""
        Incr(NumArray)
        StringArray(NumArray) = "Dragging junctions from Toolbox"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "CTRL key - Morphs junction"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "SHIFT key - Splits pipe"
        Incr(NumArray)
        StringArray(NumArray) = ""
        Incr(NumArray)
        StringArray(NumArray) = "Panning on the Workspace"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "Toggle Pan Tool from the Workspace Toolbar (the hand icon)"
        Incr(NumArray)
        StringArray(NumArray) = ""
        Incr(NumArray)
        StringArray(NumArray) = "Moving junctions with connected pipes"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "CTRL key - Move junctions but pipes do not move"
        Incr(NumArray)
        StringArray(NumArray) = ""
        Incr(NumArray)
        StringArray(NumArray) = "Pipe and junction Properties window"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "F2 function key - Highlight feature toggle"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "F5 function key - Jump to next higher pipe or junction"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "CTRL-F5 function key - Jump to next lower pipe or junction"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "SHIFT-F5 function key - Jump to next higher junction of same type"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "SHIFT-CTRL-F5 function key - Jump to next lower junction of same type"
        'Redim accordingly
        If NumArray > 0 Then
            ' Shrinks the 101-slot buffer to end at the last written line while keeping the
            ' contents. For example, 28 lines leave bounds 0 to 28.
            ReDim Preserve StringArray(NumArray)
        End If


    End Sub


End Module
