Option Strict Off
Option Explicit On

Module Version
#Region "Version Stuff"
    ''' <summary>
    ''' This file contains all the "name, version, demo" information
    ''' </summary>

    Friend Sub SetDemoColors()
    End Sub

    ''' <summary>
    ''' Accepts only the type codes 1 through 17, 20, 21 and 26, so 18, 19, 22 and 0 return False.
    ''' JctType is passed ByRef but is only read.
    ''' </summary>
    Friend Function IsJctTypeValidForApp(ByRef JctType As Integer) As Boolean
        'make sure certain junctions are not allowable in certain versions
        Select Case JctType
            Case 1 To 17
                Return True
            Case 20 To 21
                Return True
            Case 26
                Return True
            Case Else
                Return False
        End Select

    End Function

    Friend Sub SetupPSIM()
    End Sub

    ''' <summary>
    ''' HideDemoMenus reaches the menu controls through GlobalDeclarations.FORMMenus, so that field
    ''' must be set before this is called.
    ''' </summary>
    Friend Sub SetupDemo()
        'code in this procedure here is called for all versions.
        'it is prior to the decision on what kind of "demo" this is.

        'initially hide select menus/options of the control menus
        HideDemoMenus()
    End Sub

    ''' <summary>
    ''' Codes 8 and 9 also exist: 8 gives major.minor.build from the assembly version, and 9 gives
    ''' the release tag without its parentheses. Any code not handled returns an empty string.
    ''' </summary>
    Friend Function GetAppVersionString(ByRef VersionType As Integer) As String
        'returns either the current version of the application, or can be used to ensure
        'that a data file was saved under the same version of the application
        'returns the version string depending on usage determined by "versiontype"
        '0 = title box
        '1 = complete version plus viewer/student/demo
        '2 = release date only
        '3 = version number only
        '4 = release date plus viewer notice (used in cv 6 files)
        '5 = short app name
        '6 = short app name and version
        '7 = version number only without "No."

        Dim versionText As String
        Dim releaser, viewer, demo As String
        Dim FirstSpace As Integer
        ' Only the major part of the assembly version is used here, so a major version of 10 gives
        ' "Version 10".
        versionText = "Version " & My.Application.Info.Version.Major.ToString
        releaser = "(2023.10.02)"
        viewer = ""
        demo = ""
        ' The "(25 pipes)" tag is added only when the pipe limit is exactly 25; any other limit
        ' leaves demo empty.
        Select Case GlobalDeclarations.MaxAllowedPipes
            Case 25
                demo = "(25 pipes)"
        End Select

        'check the version type required and return the appropriate string
        Select Case VersionType
            Case 0
                If GlobalDeclarations.ViewerVersion Then
                    ' SetVersionInfo adds " Viewer", which is 7 characters, to the end of
                    ' AFTAppName for viewer builds, so cutting 7 characters removes that suffix
                    ' before the version is added.
                    GetAppVersionString = GlobalDeclarations.AFTAppName.Substring(0, GlobalDeclarations.AFTAppName.Length - 7).Trim & " " & versionText
                ElseIf GlobalDeclarations.DemoType = 0 Then
                    GetAppVersionString = GlobalDeclarations.AFTAppName & " " & versionText
                Else
                    ' Cuts the last 5 characters from the name for non-zero demo types. The name
                    ' must be at least that long, or Substring throws.
                    GetAppVersionString = GlobalDeclarations.AFTAppName.Substring(0, GlobalDeclarations.AFTAppName.Length - 5) & " " & versionText
                End If
                If Not String.IsNullOrEmpty(demo) Then GetAppVersionString &= " " & demo
                If Not String.IsNullOrEmpty(viewer) Then GetAppVersionString &= " " & viewer
                ' releaser is never empty, so the title always ends with the release tag. viewer
                ' is always empty in this code, so its append never adds anything.
                If Not String.IsNullOrEmpty(releaser) Then GetAppVersionString &= " " & releaser
            Case 1
                GetAppVersionString = versionText
                If Not String.IsNullOrEmpty(demo) Then GetAppVersionString &= " " & demo
                GetAppVersionString = GetAppVersionString.Trim
            Case 2
                GetAppVersionString = releaser
            Case 3
                GetAppVersionString = versionText
                If Not String.IsNullOrEmpty(releaser) Then GetAppVersionString &= " " & releaser
            Case 4
                If viewer.Length > 0 Then
                    GetAppVersionString = releaser & " " & viewer
                Else
                    GetAppVersionString = releaser
                End If
                GetAppVersionString = GetAppVersionString.Trim
            Case 5
                GetAppVersionString = "Fluxwell " & GlobalDeclarations.AppName
            Case 6
                GetAppVersionString = "Fluxwell " & GlobalDeclarations.AppNameVer
            Case 7
                ' With "Version " as the prefix, the first space is at index 7, so 8 is passed to
                ' RightX, the position just past the space.
                FirstSpace = versionText.IndexOf(" ")
                GetAppVersionString = CommonStrings.RightX(versionText, FirstSpace + 1).Trim
            Case 8
                ' Starting with "" makes each & join the numbers as text, so a version of 10.2.5
                ' gives "10.2.5".
                GetAppVersionString = "" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
            Case 9
                If viewer.Length > 0 Then
                    ' With viewer empty, only the release tag is returned, with both parentheses
                    ' removed.
                    GetAppVersionString = releaser.Replace("(", "").Replace(")", "") & " " & viewer
                Else
                    GetAppVersionString = releaser.Replace("(", "").Replace(")", "")
                End If
                GetAppVersionString = GetAppVersionString.Trim
            Case Else
                GetAppVersionString = ""
        End Select

    End Function

    Friend Function DemoOption1Valid() As Boolean
    End Function

    Friend Function DemoOption2Valid() As Boolean
    End Function

    Friend Function GetCopyrightInfo(Optional ByVal ShowFullInfo As Boolean = False) As String
#Disable Warning IDE0059 ' Unnecessary assignment of a value
        ' This first value is overwritten at once below, which is why the unused-assignment
        ' warning is switched off around it.
        Dim CopyrightText As String = "Copyright © 1994-2023"
#Enable Warning IDE0059 ' Unnecessary assignment of a value

        CopyrightText = "Copyright © 1994-2023"
        CopyrightText &= vbCrLf & "Fluxwell Corporation."
        ' The automated-sizing line is added both in the short form and the full form, right after
        ' the company line.
        If IsAutomatedSizingUsedAny() Then CopyrightText &= vbCrLf & "Powered by IntelliFlow® technology."
        If ShowFullInfo Then
            CopyrightText &= vbCrLf & " -- Portions Copyright © Microsoft Corporation."
            CopyrightText &= vbCrLf & " -- Portions Copyright © Madison Technical Software."
            CopyrightText &= vbCrLf & " -- Chempak is a trademark of Madison Technical Software."
            CopyrightText &= vbCrLf & " -- NIST REFPROP Copyright © U.S. Secretary of Commerce."
            ' The doubled ampersand displays as a single "&" in any control that treats "&" as a
            ' mnemonic prefix.
            If IsAutomatedSizingUsedAny() Then CopyrightText &= vbCrLf & " -- Portions Copyright © Vanderplaats Research && Development, Inc."
        End If
        CopyrightText &= vbCrLf & "All Rights Reserved."
        ' Only the short form points the reader to Help/About, because the full form already lists
        ' the third-party notices.
        If Not ShowFullInfo Then CopyrightText &= vbCrLf & "See Help/About for additional details."

        Return CopyrightText
    End Function

    Function GetWarningText() As String
        Dim WarningText As String = "Warning:  This product is licensed to you pursuant to the terms of the Fluxwell"
        WarningText &= " license agreement included with the original software,"
        WarningText &= " and is protected by copyright law and"
        WarningText &= " international treaties. Unauthorized reproduction or distribution"
        WarningText &= " may result in severe civil and criminal penalties, and will be"
        WarningText &= " prosecuted to the maximum extent possible under the law."

        Return WarningText
    End Function
    ''' <summary>
    ''' Both edition flags are set to False just before they are tested, so AppTypeDesignation stays
    ''' empty and the names get no " Viewer" or " Student" suffix. If both flags were True, "
    ''' Student" would win because it is assigned second.
    ''' </summary>
    Friend Sub SetVersionInfo()

        'Use this procedure to change the version info
        Dim AppTypeDesignation As String = ""

        GlobalDeclarations.ViewerVersion = False

        GlobalDeclarations.AcademicVersion = False
        GlobalDeclarations.ComplexityLevel = 0

        If GlobalDeclarations.ViewerVersion Then AppTypeDesignation = " Viewer"
        If GlobalDeclarations.AcademicVersion Then AppTypeDesignation = " Student"

        GlobalDeclarations.AppName = "Arrow"
        GlobalDeclarations.AppNameVer = "Arrow 10"
        GlobalDeclarations.AppVersion = "06100100"
        GlobalDeclarations.AFTAppName = "Fluxwell " & GlobalDeclarations.AppName & AppTypeDesignation
        GlobalDeclarations.AFTAppNameVer = "Fluxwell " & GlobalDeclarations.AppNameVer & AppTypeDesignation
        GlobalDeclarations.DemoType = 0
        GlobalDeclarations.ChempakVersionRequired = "1.4"
        ' The release date is taken from today's date each time the app runs, as eight digits of
        ' year, month and day, not from a fixed build value.
        GlobalDeclarations.AppRD = Format(Today, "yyyyMMdd") 'release date (year/mo/day)

    End Sub

    Friend Function ConfirmDemoForm() As Integer
    End Function
    Sub ShowSupportForm()
        'forward reference for form in Options/Utility_Form.vb
        Dim Dummy_Form As Support_Form = New Support_Form()
        Dummy_Form.ShowDialog()

    End Sub
    ''' <summary>
    ''' Under Option Strict Off, True converts to the Integer -1, so callers get -1.
    ''' </summary>
    Friend Function CheckDemoOK() As Integer

        Return True

    End Function
    Friend Sub DBReview()

        ' The wait cursor is set before the form is built, so it shows while the form is created
        ' and loads.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim Dummy_Form As DBShowContent_Form = New DBShowContent_Form() 'forward reference for form in ViewForms.vb
        Dummy_Form.ShowDialog()

    End Sub
    ''' <summary>
    ''' VBMath.Rnd returns a value from 0 up to but not including 1, so the result runs from 1 to
    ''' Max. For Max = 6, Rnd 0 gives Int(1) = 1 and Rnd 0.99 gives Int(6.94) = 6. Max = 0 still
    ''' returns 1.
    ''' </summary>
    Friend Function GetRand(ByVal Max As Integer) As Integer
        Dim MaxNum, MinNum As Integer

        MaxNum = Max
        MinNum = 1
        GetRand = CInt(Int((MaxNum - MinNum + 1) * VBMath.Rnd() + MinNum))
    End Function

    ''' <summary>
    ''' Hides the ordering and demo-option Help menu items so they never appear.
    ''' </summary>
    Private Sub HideDemoMenus()

        GlobalDeclarations.FORMMenus.tb_Help_HowtoOrder.Visible = False
        GlobalDeclarations.FORMMenus.tb_Help_ChangeDemoOption.Visible = False

    End Sub
    ''' <summary>
    ''' The labels and buttons are set before ShowDialog because the modal call blocks until the
    ''' form closes. GetDBFileName maps the description passed in to the file name that is shown.
    ''' </summary>
    Public Sub ShowDBFromCnnct(ByVal FileDescr As String)

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim Dummy_Form As DBShowContent_Form = New DBShowContent_Form() 'forward reference for forms in ViewForms.vb

        Dummy_Form.LBL_DBFileName.Text = GetDBFileName(FileDescr)
        Dummy_Form.LBL_DBName.Text = FileDescr
        Dummy_Form.BTN_Show.Enabled = True
        Dummy_Form.BTN_Print.Enabled = True
        Dummy_Form.ShowDialog()

    End Sub
    Public Sub ShowDemoForm()
        'Such code is removed from application

    End Sub
    Public Sub ShowOrderForm()
    End Sub
    ''' <summary>
    ''' Opens the cost database creation dialog modally, with the wait cursor showing while the form
    ''' is built.
    ''' </summary>
    Friend Sub CostDBCreate()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim Dummy_Form As DBCreate_Cost_Form = New DBCreate_Cost_Form() 'forward reference for form in DbCreate.vb
        Dummy_Form.ShowDialog()

    End Sub
    Friend Sub DBManager()
    End Sub
    ''' <summary>
    ''' NumArray is both the running index and the count returned to the caller. Each line is stored
    ''' at NumArray after Incr has been applied, so the first store lands after index 0. The caller
    ''' then reads entries from 1 up to NumArray.
    ''' </summary>
    Friend Sub BuildKeyboardString(ByRef StringArray() As String, ByRef NumArray As Integer)
        'this procedure builds a string array with help on keyboard commands
        NumArray = 0
        ' 100 is working capacity only. The help lines must fit under this bound or a store would
        ' throw, and the array is trimmed at the end.
        ReDim StringArray(100)
        Incr(NumArray)
        StringArray(NumArray) = "Selection  - Default Mode (No Tool)"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "CTRL key - If items are not selected - will add items to existing selection."
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "CTRL key - If items are selected - will remove items from existing selection."
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "SHIFT key - Always adds items to existing selection"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "Drag Left to Right - Selects all objects completely inside the box"
        Incr(NumArray)
        StringArray(NumArray) = vbTab & "Drag Right to Left - Selects all objects completely or partially inside the box"
        Incr(NumArray)
        ' Empty strings act as blank lines that separate the groups of help text.
        StringArray(NumArray) = ""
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
        ' Cuts the array down to the last index written, so the caller's upper bound equals
        ' NumArray and no empty slots remain.
        If NumArray > 0 Then ReDim Preserve StringArray(NumArray)
    End Sub
#End Region
End Module
