Module Version

    '********************************************************************
    '*Version information is used to display version and copyright info
    '*in the splash screen and the about form.
    '*
    '*This code should be edited to fit the specific application
    '********************************************************************

    Friend Sub ShowOrderForm()

        ' Only demo builds (DemoType > 0) show the order dialog; a full build returns without
        ' showing anything.
        If DemoType > 0 Then
            Dim ordDlg As New OrderForm
            ordDlg.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Any VersionType outside 0 to 6 returns "". With DemoType 0 and AppVer "3", type 1 returns
    ''' "Version 3", and type 3 returns "Version 3" followed by a space and VersionDate.
    ''' </summary>
    Friend Function GetAppVersionString(ByVal VersionType As Integer) As String

        'This function gets built application information. 
        'It is advised that all code that deals with application
        'information funnels thru this function.  That way you
        'only have to modify information here when changes occur.
        'This function should be updated when distribution disk is
        'built.

        'Constants:
        'VersionType=0 - Full application name - for title bars, Splash screen, etc.
        'VersionType=1 - Short application name and version
        'VersionType=2 - Version date - used in file readme.txt
        'VersionType=3 - Version and date
        'VersionType=4 - Version name and date
        'VersionType=5 - Application name (without prefix)
        'VersionType=6 - Full application name (without Demo suffix)

        'Version information is held in the following global variables
        'AppVer      - application version number
        'VersionDate - version date
        'AFTAppName  - full application name
        'StandaloneName  - name of standalone utility

        Dim sVerSimpleDemo As String        'demo type toolPack, LiteDemo)
        Dim sVerTemp As String
        Dim sVerSplash As String
        Dim nPos As Integer
        Dim sAppNameVersion As String

        'Initialize local values
        sVerTemp = ""
        sVerSimpleDemo = ""


        'Build product version for display on splash screen ----------------------------
        If DemoType = 0 Then
            ' This is shared by types 0, 1 and 3: "Version 3" for a full build, "Version 3 Demo"
            ' for a demo build.
            sVerSplash = "Version " & AppVer
        Else
            'Demo version - e.g. "Version 1.00 Demo"
            sVerSplash = "Version " & AppVer & " Demo"
        End If

        If VersionType = 0 Then
            ' 0 - Full
            'If Demo version then strip the string "Demo" and contatenate "Demo x.x" at end
            If DemoType = 0 Then
                sAppNameVersion = AFTAppName & " " & sVerSplash
            Else
                ' This drops the last 5 characters, the " Demo" suffix that SetVersionInfo appends
                ' when DemoType > 0. The " Demo" then reappears after the version number, so "X
                ' Demo" becomes "X Version 3 Demo". AFTAppName must be at least 5 characters long,
                ' or Left is given a negative length and throws.
                sAppNameVersion = CStr(Left(AFTAppName, Len(AFTAppName) - 5)) & " " & sVerSplash
            End If
            If Len(sVerSimpleDemo) > 0 Then 'Simple demo (TankPack)
                sAppNameVersion = sAppNameVersion & " " & sVerSimpleDemo
            End If
            If Len(sVerTemp) > 0 Then
                sAppNameVersion = sAppNameVersion & " " & sVerTemp
            End If
            If Len(VersionDate) > 0 Then
                sAppNameVersion = sAppNameVersion & " " & VersionDate
            End If

            GetAppVersionString = sAppNameVersion
        ElseIf VersionType = 1 Then
            ' 1 - Short
            GetAppVersionString = sVerSplash
            ' Show Ver 1.050
            If Len(sVerSimpleDemo) > 0 Then 'Simple demo (TankPack)
                GetAppVersionString = sVerSplash & " " & sVerSimpleDemo
            End If
        ElseIf VersionType = 2 Then
            ' 2 - Date only
            GetAppVersionString = VersionDate
        ElseIf VersionType = 3 Then
            ' 3 - Ver and Date
            ' Ver 28.0.0 (4/30/98)
            GetAppVersionString = sVerSplash
            If Len(VersionDate) > 0 Then
                GetAppVersionString = sVerSplash & " " & VersionDate
            End If
        ElseIf VersionType = 4 Then
            ' 4 - Full but without app name for use with 3rd party vendor names Win97
            ' 1.20
            GetAppVersionString = sVerTemp & " " & VersionDate
            ' When sVerTemp is empty the line above starts with a space. Trim removes it, leaving
            ' just VersionDate.
            GetAppVersionString = Trim(GetAppVersionString)
        ElseIf VersionType = 5 Then
            ' 5 - App Name (minus the prefix)
            GetAppVersionString = "" & AppName
        ElseIf VersionType = 6 Then
            ' 6 - Full app name minus the Demo suffix
            nPos = InStr(AFTAppName, "Demo")
            ' InStr is 1-based and returns 0 when "Demo" is absent. nPos - 1 keeps the text before
            ' "Demo", and Trim drops the space in front of it.
            If nPos > 0 Then
                GetAppVersionString = Trim(Left(AFTAppName, nPos - 1))
            Else
                ' Concatenating with "" turns a Nothing name into "".
                GetAppVersionString = "" & AFTAppName
            End If
        Else
            GetAppVersionString = ""
        End If


    End Function

    'Function to get copyright info
    Friend Function GetCopyrightInfo(Optional ByVal SplashScreen As Object = False) As String


        'This function constructs the copyright info used on the splash screen
        'and the about box.

        Dim sCopyrightInfo As String = ""


        'Format Copyright string with copyright symbol
        sCopyrightInfo = "Copyright © 2000-" & VersionDate.Substring(1, 4)

        ' The year above is characters 2 to 5 of VersionDate, which skips its opening parenthesis.
        ' A VersionDate shorter than 5 characters throws. SplashScreen is an Object run through
        ' CBool, so a value that cannot convert throws InvalidCastException.
        If CBool(SplashScreen) Then
            sCopyrightInfo &= vbCrLf & "BrimeRia Corporation."
        Else
            sCopyrightInfo &= " BrimeRia Corporation."
        End If

        ' Each following notice starts on its own line.
        sCopyrightInfo &= vbCrLf & "Portions Copyright © Microsoft Corporation."
        sCopyrightInfo &= vbCrLf & "Portions Copyright © Madison Technical Software."
        sCopyrightInfo &= vbCrLf & "Chempak is a trademark of Madison Technical Software."
        sCopyrightInfo &= vbCrLf & "All Rights Reserved."

        Return sCopyrightInfo

    End Function

    ''' <summary>
    ''' This returns one paragraph with no line breaks. Each fragment after the first begins with a
    ''' space so the pieces join into words.
    ''' </summary>
    Friend Function GetWarningText() As String

        'This rotuine is used in the splash screen and the about
        'box to display a warning about severe civil and criminal
        'penalties.
        '[CodeBase]

        Dim strWarningText As String = ""

        strWarningText &= "Warning:  This product is licensed to you pursuant to the terms of the"
        strWarningText &= " BrimeRia license agreement included with the original software,"
        strWarningText &= " and is protected by copyright law and"
        strWarningText &= " international treaties. Unauthorized reproduction or distribution"
        strWarningText &= " may result in severe civil and criminal penalties, and will be"
        strWarningText &= " prosecuted to the maximum extent possible under the law."


        GetWarningText = strWarningText

    End Function


    '''<summary>
    '''Sets important product information version variables
    '''</summary>
    Friend Sub SetVersionInfo()

        '***************************************************
        Dim sVerDemo As String          'Demo Product constant
        sVerDemo = ""
        '***************************************************

        'Get a new DemoType (LiteDemo=1, RunsOK=0) and create version information
        ' See that for LiteDemo, the release starts at 1.3. 1.0 - 1.2 was never released
        DemoType = 0

        ' " Demo" is exactly the 5 characters GetAppVersionString strips for type 0 and searches
        ' for in type 6.
        If DemoType > 0 Then sVerDemo = " Demo"

        'Create Version Information
        '**************************************************************************
        AppVersion = "120301203"
        ' Keep the parenthesis followed by a four-digit year at the start, because
        ' GetCopyrightInfo reads Substring(1, 4).
        VersionDate = "(2021.12.08)"
        ChempakVersionRequired = "1.4"
        '**************************************************************************

        AppName = "Chempak"
        AppVer = "3"
        Dim productName As String = "Chempak Viewer"
        AppNameVer = productName & " " & AppVer
        ' The demo suffix must stay at the end of AFTAppName for the Left and InStr handling in
        ' GetAppVersionString to work.
        AFTAppName = "Zorvex" & " " & productName & sVerDemo
        AFTAppNameVer = "Zorvex" & " " & AppNameVer & sVerDemo

        'Used in About Form
        StandaloneName = "" & AFTAppName
        StandaloneNameVer = "" & AFTAppNameVer

        ' AppDir must be assigned before it is passed to SetDllDirectory.
        AppDir = My.Application.Info.DirectoryPath
        SetDllDirectory(AppDir) 'For system32 Hack workaround to look in AppDir

    End Sub


    ''' <summary>
    ''' This always returns 0.
    ''' </summary>
    Public Function ConfirmDemoForm() As Integer
        'Make sure the demo hasn't timed out by now.

        'AKS Hasp---
        'Below change done for AKS hasp
        Return 0

    End Function

    Friend Sub ShowSupportForm()

        'This function displays the latest information on obtaining support
        'for this product. It should be updated when new support info
        'becomes available
        '[CodeBase]


        Dim supportdlg As New SupportForm()

        supportdlg.ShowDialog()

    End Sub


    ''' <summary>
    ''' True returned from an Integer function converts to -1, so callers always receive -1.
    ''' </summary>
    Public Function CheckDemoOK() As Integer
        'AKS hasp ---  Below changes for AKS Hasp
        'Current AKS Hasp code doesn't have time limit
        'Below function will always return true
        Return True

    End Function

    ''' <summary>
    ''' Indexes 1 to 9 select their own pair. Every other index, including 0 and negatives, falls to
    ''' Case Else, which uses the same pair as Case 1. Results come back through the ByRef
    ''' arguments.
    ''' </summary>
    Friend Sub GetKeyStr(ByVal Index As Integer, ByRef QueryString As String, ByRef ResponseString As String)
        Dim StrQ As String
        Dim StrR As String

        'Index 0 called from copy protection
        'Index 1-? called from other error messages - Log File Info

        'Change the request/response strings when implement real protection
        'But for now, use demo strings

        Select Case Index
            Case 1 '1.004.001 - DBase read error
                StrQ = "F37DDC78CB64C89593"
                StrR = "8088D674D061CD6CE9"
            Case 2 '1.004.003 - Error getting version number
                StrQ = "EE7ADB4CE67EDA61DE"
                StrR = "C6B08EBC94A18CA9A5"
            Case 3 '2.001.001 - Problem with SDI form
                StrQ = "151D26341233193632"
                StrR = "9686A586D060CD68E6"
            Case 4 '13.017.002 - DBase expression error
                StrQ = "5DC463CA69CF7DC243"
                StrR = "61D27FD875CD69CCB7"
            Case 5 '29.002.003 - Problem Adding direct profile
                StrQ = "F078D07CA6BA85D755"
                StrR = "C1BC98B093AE9DB9A6"
            Case 6 '29.004.003 - Problem Adding rack profile 
                StrQ = "DE6EF655E141162521"
                StrR = "FC7BA8B087AC8EB9A4"
            Case 7 '29.005.003 - Problem Adding user defined profile 
                StrQ = "A9A9B488DE73C764D2"
                StrR = "5DDA76D46CC06ACC59"
            Case 8 '29.016.000 - Problem Getting Database Version 
                StrQ = "50CE7CC39E87A3B7A2"
                StrR = "53C292B995BF6DDF5F"
            Case 9 '29.001.002 - Problem Adding Element 
                StrQ = "A891BB6EC292AC8C8F"
                StrR = "E96BC695BF9CBD69D2"
            Case Else 'Index = 0 called from copy protection
                StrQ = "F37DDC78CB64C89593"
                StrR = "8088D674D061CD6CE9"
        End Select

        ' The query and response strings are both decrypted with mode "D" and key GetKey(2).
        QueryString = Encryp.Crypt("D", Encryp.GetKey(2), StrQ)
        ResponseString = Encryp.Crypt("D", Encryp.GetKey(2), StrR)

    End Sub

    ''' <summary>
    ''' Rnd is in [0, 1), so for Max &gt;= 1 the result is 1 to Max inclusive. For example, 32767
    ''' gives 1 to 32767. This function does not call Randomize.
    ''' </summary>
    Public Function GetRand(ByVal Max As Integer) As Integer

        Const Min As Short = 1
        GetRand = CInt(Int((Max - Min + 1) * Rnd() + Min))

    End Function


    Public Function GetTestNum() As String
        Dim RetVal As String
        Dim KeyStr As String
        Dim RandStr2 As String

        ' Str gives positive numbers a leading space, such as " 42", and Trim removes it.
        RetVal = Trim(Str(Version.GetRand(32767)))
        ' The number is encrypted with GetKey(1). That result then becomes the key for encrypting
        ' the same number again, and only the second result is returned.
        KeyStr = Encryp.Crypt("E", Encryp.GetKey(1), RetVal)
        RandStr2 = Encryp.Crypt("E", KeyStr, RetVal)
        GetTestNum = RandStr2

    End Function

    '*Random Pressure/Temperature multiplier for demo versions only
    Friend Function GetRandomMultiplier(ByVal MinValue As Double, ByVal MaxValue As Double) As Double
        Dim dReturn As Double

        'If this is not a demo, return a default of 1.0
        If DemoType = 0 Then
            ' A full build returns 1.0, so multiplied values pass through unchanged.
            Return 1.0
        End If

        ' Draws fall in [0, MaxValue). Values below MinValue or within 0.9 to 1.1 are rejected, so
        ' a demo value always moves by more than 10 percent. For example, Min 0.5 and Max 2 yield
        ' [0.5, 0.9) or (1.1, 2). If no part of the range lies outside 0.9 to 1.1 above MinValue,
        ' the loop never ends.
        Do
            Randomize()
            dReturn = MaxValue * Rnd()
        Loop Until (dReturn >= MinValue) And ((dReturn < 0.9) Or (dReturn > 1.1))

        'Return multiplier
        Return dReturn

    End Function

End Module
