' Checks a HASP USB key that holds this program's licenses, and on request writes version and code
' bytes back to it. LogIntoUSBKey is the main entry point: it logs in to the feature for a product
' number, reads the key's XML info and main memory, checks the key's status, ID pairs, version and
' encrypted profile, and can upgrade an older key through AutoUpgradeKey. It also blanks a listed
' key through CheckForInvalidKey, and for some network keys it counts users through
' CheckForKeyInUse. Module fields hold one stored serial and one logged-in handle per product
' group, so that later CheckType 1 calls and LogOutFromUSBKey can reuse them. ShowUSBKeyDiag runs
' a separate step-by-step check for the user and also reads nethasp.ini.
Option Explicit On

Imports AKSHASP
Imports System.Xml
Imports CodeBase.USBKey_Mod.aftHASPProdNumEnum

Module USBKey_Mod
	''' <summary>
	''' Serial read from the key's haspid node. It is stored when CheckType is 0 for product numbers
	''' 1, 6, 9, 11, 16 and 20, and loaded into KeyNum on later calls. Zero means no serial has been
	''' stored, and in that case LogIntoUSBKey skips the mismatch test.
	''' </summary>
	Private USBKeyID As Integer
	''' <summary>
	''' Each of these fields stores the serial for one group of module or data numbers, for example
	''' 51 and 61 here, 52 and 62 in the next field, and 10 in USBKeyIDCPData. They follow the same
	''' clear-on-CheckType-0 and compare-later rule as USBKeyID.
	''' </summary>
	Private USBKeyIDGST As Integer
	Private USBKeyIDXTS As Integer
	Private USBKeyIDSSL As Integer
	Private USBKeyIDPFA As Integer
	Private USBKeyIDAPS As Integer
	Private USBKeyIDANS As Integer
    Private USBKeyIDCPData As Integer

	''' <summary>
	''' Set to a new HaspApplication at the start of LogIntoUSBKey and ShowUSBKeyDiag, and set to
	''' Nothing at the end of LogIntoUSBKey. CheckForKeyInUse reads this field directly, so it can
	''' only be called while one of those two routines has it set.
	''' </summary>
	Private haspApp As AKSHASP.HaspApplication
	''' <summary>
	''' Logged-in handles that LogIntoUSBKey keeps after a successful CheckType 0 call. Only numbers
	''' 6, 61, 62, 65, 66 and 10 are kept. CheckType 1 calls reuse these handles instead of logging
	''' in again, and LogOutFromUSBKey logs out every one that is not Nothing.
	''' </summary>
	Private haspKeyProduct As AKSHASP.Hasp
	Private haspKeyGSC As AKSHASP.Hasp
	Private haspKeyXTS As AKSHASP.Hasp
	Private haspKeySSL As AKSHASP.Hasp
	Private haspKeyPFA As AKSHASP.Hasp
	Private haspKeyAPS As AKSHASP.Hasp
	Private haspKeyANS As AKSHASP.Hasp
    Private haspKeyChempakData As AKSHASP.Hasp

    ''' <summary>
    ''' A product number is used in three ways: as the HASP feature id passed to FromProgNumFeature,
    ''' as an index into the license file at byte (n - 1) * 4, and as the key for the slot, tag and
    ''' name tables further down. The values are not in numeric order, and several gaps (3, 4, 5, 14
    ''' and so on) appear only as bare Case labels in the Select blocks.
    ''' </summary>
    Friend Enum aftHASPProdNumEnum
        aftHASPProdNumFathom = 1
        aftHASPProdNumFathomStudent = 2
        aftHASPProdNumArrow = 6
        aftHASPProdNumImpulse = 9
        aftHASPProdNumMercury = 11
        aftHASPProdNumTitan = 16
        aftHASPProdNumXStream = 20
        aftHASPProdNumPulsePak = 21
        aftHASPProdNumXtrPFA = 40
        aftHASPProdNumFthCST = 50
        aftHASPProdNumFthGSC = 51
        aftHASPProdNumFthXTS = 52
        aftHASPProdNumFthSSL = 53
        aftHASPProdNumFthNSL = 54
        aftHASPProdNumFthAPS = 55
        aftHASPProdNumFthANS = 56
        aftHASPProdNumAroCST = 60
        aftHASPProdNumAroGSC = 61
        aftHASPProdNumAroXTS = 62
        aftHASPProdNumAroAPS = 65
        aftHASPProdNumAroANS = 66
        aftHASPProdNumImpSSL = 73
        aftHASPProdNumImpPFA = 74
        aftHASPProdNumChempakData = 10
        aftHASPProdNumCPViewer = 12
        aftHASPProdNumCPAddin = 13
        aftHASPProdNumSteamCalc = 8
        aftHASPProdNumEUS = 7
    End Enum

    ''' <summary>
    ''' Logs in to feature 0 on its own handle, not the caller's. It then reads the three version
    ''' characters from the product's memory slot and the user-count byte from the license file. The
    ''' results come back through the ByRef strings, and ErrFlag gives the first step that failed.
    ''' </summary>
    Private Sub CheckForKeyInUse(ByRef FeatureNum As aftHASPProdNumEnum, ByRef AppVersionString As String, ByRef AppFeatureString As String, ByRef AppNumUsersString As String, ByRef ErrFlag As Integer)
        ' This doutine is used to check for a key and to check if the functions are being used.
        ' If any other error occurs (vendor data values or product mismatch)
        ' then 255 users is returned so no users are allowed.

        Dim FilePos As Integer
        Dim FileBasePos As Integer
        Dim OKToProceed As Boolean
        Dim OKToReadFile As Boolean
        Dim MyHaspError As Integer
        Dim MyVersionString As String
        Dim MyFeatureString As String
        Dim MyKeyID As Integer

        Dim Byte1 As Integer
        Dim Byte2 As Integer
        Dim Byte3 As Integer
        Dim Byte4 As Integer
        Dim Byte5 As Integer
        Dim Byte6 As Integer
        Dim Byte7 As Integer
        Dim Byte8 As Integer
        Dim Byte9 As Integer
        Dim Byte10 As Integer

        Dim MyChar As Integer

        '
        ' Need to login to the key to access the flags, etc.
        '
        ' Doing a simple login below to see if a key is installed, etc.
        ' This avoids a return code from a login using the user-limit feature
        ' and exceed the number of users which will cause the simple login the return an error.
        '
        ErrFlag = 0
        AppVersionString = ""

        Dim LocalKey As AKSHASP.Hasp
        Dim LocalFile As AKSHASP.HaspFile
        Dim LocalData As AKSHASP.HaspData

        ' Feature 0 with option 8192 gives a handle that does not depend on the product feature
        ' being free. That is why this read can still work when the product's own login has been
        ' refused.
        Dim CheckFeature As AKSHASP.HaspFeature = CType(haspApp.FromProgNumFeature(0), HaspFeature)
        OKToReadFile = CType(CheckFeature.SetOptions(8192, 0), Boolean)
        LocalKey = CType(haspApp.Hasp(CheckFeature), AKSHASP.Hasp)

        MyHaspError = LocalKey.Login(vendorCode)

        If MyHaspError <> 0 Then
            ' No key found so return zero number of users
            ErrFlag = 1
        Else
            ' File 65520 is the main memory. Byte 0 is the data version, byte 1 the update
            ' counter, byte 2 the status, bytes 3 to 8 the ID pairs, and product slots start at
            ' byte 16. File 65522 is the license file that holds user counts.
            LocalFile = CType(LocalKey.GetFile(65520), AKSHASP.HaspFile)
            If LocalFile.IsLoggedIn = False Then
                ErrFlag = 2
            Else
                ' FileSize is used only as a probe. Its status decides whether reading continues,
                ' and the size itself is not used.
                LocalData = CType(LocalFile.FileSize, AKSHASP.HaspData)
                If LocalData.Status <> 0 Then
                    ErrFlag = 3
                Else
                    '
                    ' Get the App Product Number
                    ' Chempak:  Numeric = AAA with the Version number (AA) for the Enigine allowed.
                    '           The data library version is not checked.
                    '
                    ' Doing string search on the first 6 bytes.
                    ' Bytes 1-3 = app product string.
                    ' Byte  4   = Version number Major
                    ' Byte  5   = Version number Minor
                    ' Byte  6   = Bug Number
                    '
                    FilePos = GetMemoryOffsetFromApp(FeatureNum)
                    ' Both strings are cleared here, so a failure part-way through the loop
                    ' returns only the characters collected so far.
                    AppVersionString = ""
                    MyFeatureString = ""
                    ' Reads five consecutive bytes starting at the product's slot from
                    ' GetMemoryOffsetFromApp. For product 6 (slot 96) these are bytes 96 to 100. A
                    ' failed read returns ErrFlag 4 at once and skips the user-count read.
                    For MyCount As Integer = 1 To 5
                        ' The byte index is multiplied by the size the HASP file object reports
                        ' for type 17, so FilePos is given in that unit and not as a raw index.
                        LocalFile.FilePos = (FilePos + MyCount - 1) * LocalFile.TypeSize(17)
                        LocalData = CType(LocalFile.ReadByte, AKSHASP.HaspData)
                        If LocalData.Status <> 0 Then
                            ErrFlag = 4
                            Exit Sub
                        Else
                            ' The first three bytes are ASCII characters. A leading "0" is dropped
                            ' and a dot is added after the second character. Example: bytes
                            ' "1","2","5" give "12.5", and "0","9","5" give "9.5". The raw
                            ' characters also go into MyFeatureString.
                            If MyCount <= 3 Then
                                MyFeatureString = MyFeatureString & System.Convert.ToChar(LocalData.Long)

                                If MyCount = 1 And LocalData.Integer = CommonStrings.AFTtoAsc("0") Then
                                    ' Don't add a leading zero.
                                Else
                                    AppVersionString = AppVersionString & System.Convert.ToChar(LocalData.Long)
                                End If
                                If MyCount = 2 Then
                                    AppVersionString = AppVersionString & "."
                                End If
                                ' A third byte of zero means the slot holds no version, for
                                ' example after CheckForInvalidKey has zeroed it. The version
                                ' string is then returned empty.
                                If MyCount = 3& And LocalData.Long = 0 Then
                                    AppVersionString = ""
                                End If
                            Else
                                If MyCount = 4 Or MyCount = 5 Then
                                    If MyCount = 4 Then
                                        If LocalData.Long = 0 Then
                                            Byte5 = 0
                                        Else
                                            Byte5 = CInt(Int(CommonStrings.ToSTR(LocalData.Long)) * 10)
                                        End If
                                    Else
                                        If LocalData.Long = 0 Then
                                            Byte5 = 0
                                        Else
                                            Byte5 += Int(CommonStrings.ToSTR(LocalData.Long))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next MyCount

                    '
                    ' Get number of users (max of 254)
                    '
                    AppNumUsersString = "unknown"
                    ' The license file holds four bytes per product number, and the first byte of
                    ' each group is the user count. Example: product 6 reads byte 20, and product
                    ' 56 reads byte 220.
                    FilePos = (FeatureNum - 1) * 4
                    LocalFile = CType(LocalKey.GetFile(65522), AKSHASP.HaspFile)
                    If LocalFile.IsLoggedIn = False Then
                        ErrFlag = 5
                    Else
                        LocalFile.FilePos = FilePos * LocalFile.TypeSize(17)
                        LocalData = CType(LocalFile.ReadByte, AKSHASP.HaspData)
                        If LocalData.Status <> 0 Then
                            ErrFlag = 6
                        Else
                            ' Counts from 1 to 254 are returned as they are. Zero, and anything
                            ' above 254 such as the 255 that CheckForInvalidKey writes, comes back
                            ' as "0". So a caller sees "0" for both "no users" and "blanked".
                            If LocalData.Long > 254 Or LocalData.Long < 1 Then
                                AppNumUsersString = CommonStrings.ToSTR(0)
                            Else
                                AppNumUsersString = CommonStrings.ToSTR(LocalData.Long)
                            End If
                        End If
                    End If
                End If
            End If
        End If


        ' NOTE: Don't logout of this primary application key -- just setting the reference to nothing.
        LocalKey = Nothing
        LocalFile = Nothing
        LocalData = Nothing
        CheckFeature = Nothing

        Exit Sub

    End Sub


    ''' <summary>
    ''' Searches a table of encrypted pairs for CheckKeyID. For each entry it decrypts the name with
    ''' key 1 and reads it as a number, takes a CRC of that decrypted text, and decrypts the paired
    ''' value with key 2. The entry matches only if the CRC equals the decrypted value and the
    ''' number equals CheckKeyID. AutoUpgradeKey uses KeyIDFound to decide whether to write to the
    ''' key.
    ''' </summary>
    Private Sub AutoUpdateCodesForApp(ByRef CheckKeyID As Integer, ByRef KeyIDFound As Boolean, ByRef ByteArray() As Byte)
        Dim ArrSize As Integer = 0
        Dim n As Integer

        KeyIDFound = False
        ' The arrays are declared with upper bound ArrSize, so indices run from 0 to 106. Index 0
        ' is never filled, and the loop starts at 1.
        ArrSize = 106

        Dim PointerName(ArrSize) As String
        Dim PointerVal(ArrSize) As String

        Dim TempStr As String
        Dim CheckCodeVal As Integer
        Dim CheckCodeVerVal As Integer
        Dim MyCheckCRC As Integer
        Dim tempStr2 As String

        ' Encrypted entries, one per index. PointerName(n) is paired with PointerVal(n) at the
        ' same index, so an entry added or removed in one list must be matched in the other, and
        ' ArrSize must be updated.
        PointerName(1) = "D643323025 862D854"
        PointerName(2) = "73E764C0B1B4B3A29E"
        PointerName(3) = "53C4B2B2A184EF6AE4"
        PointerName(4) = "4B3226 071FC6AD34C2A"
        PointerName(5) = "D7473D2113111E1C 915"
        PointerName(6) = "2A15 36BE34DD9443231"
        PointerName(7) = "B1ACA58B87ED7FFA77F8"
        PointerName(8) = "38271B19 B69C74EC4AD"
        PointerName(9) = "B2ADA081F473F267D946"
        PointerName(10) = "DD5ECBA9A7B5BCBCB7BE"
        PointerName(11) = "1E1E A6AD945241B 86F"
        PointerName(12) = "1E1E A17171F F F 462"
        PointerName(13) = "ED6EE0443030312824 1"
        PointerName(14) = "65D956D955D94BCA4728"
        PointerName(15) = "54C9BEA79F9A9582FF62"
        PointerName(16) = "C8B5ADB7ADB0B0AEA285"
        PointerName(17) = "86F775F26EF272ED65C2"
        PointerName(18) = "24191412 563CAB3A282"
        PointerName(19) = "EF6ADF473D3A2B15 265"
        PointerName(20) = "B6A493918D939A81FF63"
        PointerName(21) = "4CCE442B26 E1D1C 96D"
        PointerName(22) = "8AF063C4BBA683F469F7"
        PointerName(23) = "14 67EE05DC5AC918797"
        PointerName(24) = "4ECC432E191C B72E64C"
        PointerName(25) = "9782F77DEA492612 717"
        PointerName(26) = "CC4CC7ABA78C9883FC63"
        PointerName(27) = "E256C8AD98999587F271"
        PointerName(28) = "73E75DDA53DE4BCAB8BF"
        PointerName(29) = "32261C1A 868C7B4A085"
        PointerName(30) = "E96EE24B3B26 E B7EE4"
        PointerName(31) = "DA5CC8AB99999682F670"
        PointerName(32) = "8F88FF6EE64FD95DD551"
        PointerName(33) = "09 E 16EE2462613 C6B"
        PointerName(34) = "3F38353B2A3535221D 2"
        PointerName(35) = "4ACC47D74D28 57BF57C"
        PointerName(36) = "FF76E975E14FDA5ACAA9"
        PointerName(37) = "CE49C4A394989486FE66"
        PointerName(38) = "50C6BBB9AA8E9985F879"
        PointerName(39) = "1B1A F10 76DFF77EE71"
        PointerName(40) = "5ED94ED54B2E3F3D303F"
        PointerName(41) = "3F362E 9 762CBB2ADB4"
        PointerName(42) = "0570E3423C25 37DF371"
        PointerName(43) = "403728 A7DFA69D4482F"
        PointerName(44) = "A7AEA18D82E3453222 2"
        PointerName(45) = "181F1215 F101B 07DFA"
        PointerName(46) = "938AFF66DD5BD747C5A194"
        PointerName(47) = "1C 376FE74FC77E965CC43"
        PointerName(48) = "2E11 46EE74B221B B15 F"
        PointerName(49) = "1B 277FB73FC69D0402512"
        PointerName(50) = "52CDB8B9B6BDB7A2909087"
        PointerName(51) = "EE6EDA59D65AD34A3A261F"
        PointerName(52) = "E458CC57D7452016 262DC"
        PointerName(53) = "85F86FF064C3AEAAA68D83"
        PointerName(54) = "403F353A373F2A14 E15 A"
        PointerName(55) = "BEA19787FA67C0BAB7A798"
        PointerName(56) = "047BE84B3C3B36271C 47F"
        PointerName(57) = "7CE353D0462C 777F57AF4"
        PointerName(58) = "443B28 A7AFE69D24FD74F"
        PointerName(59) = "48372C352E353129273737"
        PointerName(60) = "D4483F2F24 C1C1B 916 E"
        PointerName(61) = "D549393E363F2E11 361D3"
        PointerName(62) = "61DC55DA53DD4B3222 C 2"
        PointerName(63) = "B9A49D9A94999386FE66DC"
        PointerName(64) = "241B A6CDA472E28181C15"
        PointerName(65) = "6ED14323101111 67BE45D"
        PointerName(66) = "0B72E3403036332B25 A7C"
        PointerName(67) = "211C151D171A 971E777EE"
        PointerName(68) = "19 47DE451DF40372D 87E"
        PointerName(69) = "D8443D2212111E 073FC69"
        PointerName(70) = "C0BFB6B9A98F9B83F274E1"
        PointerName(71) = "2518 86DE648201A 96EE1"
        PointerName(72) = "39241C 77BE14ECABBA492"
        PointerName(73) = "80FF70F260C2AC9087EF65"
        PointerName(74) = "DF5FD15ED65DC94EC2AD99"
        PointerName(75) = "EB53CD50CF53D244303126"
        PointerName(76) = "11 C 760D358D6493A3B2B"
        PointerName(77) = "1B 27DF877FC77E45BC3B4"
        PointerName(78) = "037AF57EF67BE96FE44BC4"
        PointerName(79) = "EB53CC57CAA9BBBDA88EF8"
        PointerName(80) = "9689FA67DE5AD747323C34"
        PointerName(81) = "78E75BC6BABEA89383EE65"
        PointerName(82) = "88F76BF677FE68D2492D19"
        PointerName(83) = "BDA0939C9698938D86EF60"
        PointerName(84) = "E35BD75FC8ADB8A1969E93"
        PointerName(85) = "E35BD75EC854DD5BCE57CB"
        PointerName(86) = "63DA57DB4928 679EF74E1"
        PointerName(87) = "9588FA67E7482617151B15"
        PointerName(88) = "7BE25FC0B3BEB7A59F86FC"
        PointerName(89) = "0A75E975EC76F064D85ED2"
        PointerName(90) = "0877EA4CC2A782FC6ACBBA"
        PointerName(91) = "EF6FE24234313C3F363027"
        PointerName(92) = "53CA462E21 16CD34C2827"
        PointerName(93) = "C6B9B4BFB2BCAD9182ED62"
        PointerName(94) = "78E765CD452C3A251E19 A"
        PointerName(95) = "A39A9787FB66C5B2A789F8"
        PointerName(96) = "79E458C6B9BFADADA48D84"
        PointerName(97) = "3F3E32302E B66D84C2819"
        PointerName(98) = "2C13 917 E141D 170F46A"
        PointerName(99) = "AA9287EE60CD5CDE56DE5F"
        PointerName(100) = "0478ED75ED71F16ADF47C7"
        PointerName(101) = "0777E24DC1A485F266CB46"
        PointerName(102) = "201C 915 C1410 C7BFB73"
        PointerName(103) = "BDA1979085E34538343023"
        PointerName(104) = "908CF87DE974F465DE403F"
        PointerName(105) = "928AFE65D056DF58C8A9A5"
        PointerName(106) = "919391B34FCF4CEB"

        PointerVal(1) = "F36ECE6BC391A7B7A2B389"
        PointerVal(2) = "12 058FE481825302330"
        PointerVal(3) = "5BC768F6481E3B 27DDC63"
        PointerVal(4) = "8FF7471936 356E350E870"
        PointerVal(5) = "F568F04FE67DC09985D77ED7"
        PointerVal(6) = "53CB6DF04DE27BC2B28AAE"
        PointerVal(7) = "F469C995AE81D87DE670CF"
        PointerVal(8) = "DF59E07CD668CF6FED"
        PointerVal(9) = "5FC791A6BE8AD361DA7DD876"
        PointerVal(10) = "0C72CE6AC69AA4B1AC8BD5"
        PointerVal(11) = "2F2B 953ED7BC39780DA7A"
        PointerVal(12) = "64DE7ADE73C792AE94AD8E"
        PointerVal(13) = "392130 F2F C53EE6DF446"
        PointerVal(14) = "2618203F122736 671C098AF"
        PointerVal(15) = "BDA5B387A7B886D4431227"
        PointerVal(16) = "1B 35CE17ED06EC9B799BC"
        PointerVal(17) = "73EB74C69EB785D84716253C"
        PointerVal(18) = "4D31 C2A3C B2C D76C295"
        PointerVal(19) = "272B D51E170CA9387D7"
        PointerVal(20) = "5DC19BA2BD97A4B5A0B99FB0"
        PointerVal(21) = "ED54E573C197A2BBA7B0"
        PointerVal(22) = "4D31 B50E578C19987D0"
        PointerVal(23) = "E1441F38 B58E176E573C4"
        PointerVal(24) = "5DC597BE97AC8CA991A8B2"
        PointerVal(25) = "1D 151EC43112E322E E28"
        PointerVal(26) = "D24FEC71C092ACB2AC8CD2"
        PointerVal(27) = "E459E373C397A5B5A5BC81D6"
        PointerVal(28) = "E950E94E182C30 B B2D 8"
        PointerVal(29) = "85FC471728 554E96AF445"
        PointerVal(30) = "AE90A8B38DD965F661FA411D"
        PointerVal(31) = "AA9CBC81D362F9403D1823"
        PointerVal(32) = "352932 C2333 359DB7AC293"
        PointerVal(33) = "90F64618293B1F3B3B 458"
        PointerVal(34) = "3827 92E39 B50E45EF8"
        PointerVal(35) = "A99DA7B98EA0BD9881DC7FDF"
        PointerVal(36) = "4531 05AED7BDD79FB5D"
        PointerVal(37) = "82E47FDD68FA5FFC7BD87CD2"
        PointerVal(38) = "56C893AD81D365FB79C29AAB"
        PointerVal(39) = "82F8421C35 92F E C56E2"
        PointerVal(40) = "D3401A2333 05AFF7DC4"
        PointerVal(41) = "EC6FC96EF848EF4D36 2"
        PointerVal(42) = "958CD562FE4BEE4835 354"
        PointerVal(43) = "5135 552E27DDF7DFF5BE5"
        PointerVal(44) = "92F44FEC45183F19 557E37C"
        PointerVal(45) = "382138 052E673C1B283D9"
        PointerVal(46) = "BEA0BE99A9BD82DF5EFA5D"
        PointerVal(47) = "BCBF9EA0B086D660D97B"
        PointerVal(48) = "4935 05EF14EEE4CCF6B"
        PointerVal(49) = "0872CD69FA50EA71EE4C"
        PointerVal(50) = "73EE4FEC431328 C A2A"
        PointerVal(51) = "58C19CA0B78DD065D16F"
        PointerVal(52) = "C2B899A5B18EACB3AF8CAB"
        PointerVal(53) = "0A7CDA60F54C1224172139"
        PointerVal(54) = "037FDA65F94A1024162134"
        PointerVal(55) = "BFA7B18CDB70C8908FAA8FA4"
        PointerVal(56) = "13 B55E67AD465F761F84718"
        PointerVal(57) = "9183DA7ED46DCC6FEA49"
        PointerVal(58) = "6FEB75C392A1B984F64614"
        PointerVal(59) = "17 25BFC55E972CF42102B"
        PointerVal(60) = "B4AE8AD568F84118 553EA"
        PointerVal(61) = "63DF79DF76CF67FA64F346"
        PointerVal(62) = "5DD97AC09FB18CD34FEB"
        PointerVal(63) = "89FD59E77AC896A29FB884DD"
        PointerVal(64) = "0165F75FF34FE776E078C6"
        PointerVal(65) = "C2A4BF81D668CE6FD46CF14C"
        PointerVal(66) = "A89EA6B382D67FD85BE770C0"
        PointerVal(67) = "5CC29AA0B387D87CFF5BFE51"
        PointerVal(68) = "91F54E10233C1F3C3E 756EA"
        PointerVal(69) = "C3B282D462F74518 25A"
        PointerVal(70) = "54CA68F64BE576C0BE99"
        PointerVal(71) = "C3BE87D262FC5AE151ED71"
        PointerVal(72) = "AD95A4B888DB7DC2B1"
        PointerVal(73) = "2E29 B2C381428 C A55"
        PointerVal(74) = "70D660FE56E376CAB18CAC82"
        PointerVal(75) = "54CA92A9BD89ADB0A3BF99A9"
        PointerVal(76) = "FB62FA4212223C 17DC66EC2"
        PointerVal(77) = "077FD960FF5DFD58C393A5B0"
        PointerVal(78) = "2F2D34 958EB4E13 752"
        PointerVal(79) = "8BF34CED79CE6CCF4EE84FE5"
        PointerVal(80) = "0D75CC68F955E27AE573C5"
        PointerVal(81) = "D74EE84FE77FDD7FF8421B"
        PointerVal(82) = "1B 35DE37DCA6BCF4A14263C"
        PointerVal(83) = "F469C96EC69FBF9F99A3B4"
        PointerVal(84) = "C1BD9DBD95A1BA82FD5B"
        PointerVal(85) = "67DF78C69FB485D04A1229"
        PointerVal(86) = "027FD865F247132410"
        PointerVal(87) = "0A77CE6EC598A7B7A1B189"
        PointerVal(88) = "4C32 A2D 65BE077FB47132B"
        PointerVal(89) = "4E34 C2A38152632203B1E"
        PointerVal(90) = "2618223B152930 472C198"
        PointerVal(91) = "BDA5B48BA4BE9CA29EA7B7"
        PointerVal(92) = "BAA7B48ADA77C09880"
        PointerVal(93) = "A59DBD81D468F74737 653"
        PointerVal(94) = "251C2534 35DFB5EDA79DC"
        PointerVal(95) = "68DE79C293A8B188F3431529"
        PointerVal(96) = "19 D2835 054E672E173C7"
        PointerVal(97) = "4E30 852E17DDB61D36CF34B"
        PointerVal(98) = "AE90A1BF97AFB084F74613"
        PointerVal(99) = "D5481328 65AE27AE67EDC"
        PointerVal(100) = "037FDC78D66ECE6FEC77C7"
        PointerVal(101) = "B4AD8DAF83DF7FD958E3"
        PointerVal(102) = "D54CE84FE57ADD7AF94314"
        PointerVal(103) = "E65FFA5FF64D1028152534"
        PointerVal(104) = "6CD26DCB62FF56E150ED4B19"
        PointerVal(105) = "DA47102B 35CE377EC77C7"
        PointerVal(106) = "AB94AD8FA5BF98A696"

        ' the key used to encrypt stuff below

        ByteArray(0) = 0
        ' Clears the caller's six bytes before the search starts. When a match is found,
        ' AutoUpgradeKey writes these six bytes to the key's code area at slot + 10.
        ByteArray(1) = 0
        ByteArray(2) = 0
        ByteArray(3) = 0
        ByteArray(4) = 0
        ByteArray(5) = 0

        ' The loop stops at the first entry that matches, or at an entry that decrypts to
        ' "LASTKEY". If neither happens, every entry up to ArrSize is tried and KeyIDFound stays
        ' False.
        For n = 1 To ArrSize
            Try
                ' "LASTKEY" is a sentinel. Entries after it are never examined, which lets the
                ' table end early without changing ArrSize.
                TempStr = Encryption.Crypt("D", Encryption.GetKey(1), PointerName(n))
                If TempStr = "LASTKEY" Then
                    Exit For
                End If
                ' if code is empty, get KEY ID PAIR and skip
                ' - first six digits as one sequence and last 12 as next sequence
                CheckCodeVal = CInt(CommonNumbers.CLong(TempStr, False))

                ' The CRC of the decrypted name text must equal the number decrypted from the
                ' paired value. An entry whose two halves do not agree is skipped even if its
                ' number equals CheckKeyID.
                MyCheckCRC = CommonNumbers.GetCRCValue(TempStr)
                TempStr = Encryption.Crypt("D", Encryption.GetKey(2), PointerVal(n))
                CheckCodeVerVal = CInt(CommonNumbers.CLong(TempStr, False))
                If MyCheckCRC = CheckCodeVerVal Then
                    ' Only after the CRC check passes is the decrypted number compared with the
                    ' key serial that was passed in.
                    If CheckCodeVal = CheckKeyID Then
                        KeyIDFound = True
                        Exit For
                    End If
                End If
            Catch ex As Exception

            End Try
        Next n
    End Sub

    ''' <summary>
    ''' Has no body. KeyIDFound and ByteArray keep the values the caller passed, which is False and
    ''' zeros when called from AutoUpgradeKey, so APS numbers never trigger a write.
    ''' </summary>
    Private Sub AutoUpdateCodesForAPS(ByRef CheckKeyID As Integer, ByRef KeyIDFound As Boolean, ByRef ByteArray() As Byte)
        'Currently not used
    End Sub
    ''' <summary>
    ''' Uses the same decrypt, CRC and compare scheme as AutoUpdateCodesForApp, over a two-entry
    ''' table for the ANS module numbers 56 and 66.
    ''' </summary>
    Private Sub AutoUpdateCodesForANS(ByRef CheckKeyID As Integer, ByRef KeyIDFound As Boolean, ByRef ByteArray() As Byte)
        KeyIDFound = False

        'redim preserve so it will add to the array
        Dim ArrSize As Integer = 0
        Dim n As Integer

        ' Must equal the highest filled index of PointerName and PointerVal below. The loop runs
        ' from 1 to ArrSize, and an unfilled slot would reach Crypt as Nothing.
        ArrSize = 2

        Dim PointerName(ArrSize) As String
        Dim PointerVal(ArrSize) As String

        Dim TempStr As String
        Dim CheckCodeVal As Integer
        Dim CheckCodeVerVal As Integer
        Dim MyCheckCRC As Integer
        Dim tempStr2 As String


        'skip this array position
        PointerName(1) = "ADACA78B87EC7BFE70F0"
        PointerName(2) = "899B99BB57F764F3"

        PointerVal(1) = "E55CFB4011233B 373C59B"
        PointerVal(2) = "DD59E07BC964F34ACA"

        ' the key used to encrypt stuff below
        ByteArray(0) = 0
        ByteArray(1) = 0
        ByteArray(2) = 0
        ByteArray(3) = 0
        ByteArray(4) = 0
        ByteArray(5) = 0

        ' Same loop as AutoUpdateCodesForApp. It stops on "LASTKEY" or on the first entry that
        ' passes both the CRC check and the ID check.
        For n = 1 To ArrSize
            Try
                TempStr = Encryption.Crypt("D", Encryption.GetKey(1), PointerName(n))
                If TempStr = "LASTKEY" Then
                    Exit For
                End If
                ' if code is empty, get KEY ID PAIR and skip
                ' - first six digits as one sequence and last 12 as next sequence
                CheckCodeVal = CInt(CommonNumbers.CLong(TempStr, False))

                MyCheckCRC = CommonNumbers.GetCRCValue(TempStr)
                TempStr = Encryption.Crypt("D", Encryption.GetKey(2), PointerVal(n))
                CheckCodeVerVal = CInt(CommonNumbers.CLong(TempStr, False))
                If MyCheckCRC = CheckCodeVerVal Then
                    If CheckCodeVal = CheckKeyID Then
                        KeyIDFound = True
                        Exit For
                    End If
                End If
            Catch ex As Exception

            End Try
        Next n
    End Sub
    ''' <summary>
    ''' Only resets KeyIDFound. With no table, a PFA number never matches, and ByteArray is left
    ''' unchanged.
    ''' </summary>
    Private Sub AutoUpdateCodesForPFA(ByRef CheckKeyID As Integer, ByRef KeyIDFound As Boolean, ByRef ByteArray() As Byte)
        KeyIDFound = False

        Dim ArrSize As Integer = 0
        Dim n As Integer

        Dim TempStr As String
        Dim CheckCodeVal As Integer
        Dim CheckCodeVerVal As Integer
        Dim MyCheckCRC As Integer
        Dim tempStr2 As String


    End Sub

    ''' <summary>
    ''' Only resets KeyIDFound. With no table, SSL numbers never match, and ByteArray is left
    ''' unchanged.
    ''' </summary>
    Private Sub AutoUpdateCodesForSSL(ByRef CheckKeyID As Integer, ByRef KeyIDFound As Boolean, ByRef ByteArray() As Byte)

        KeyIDFound = False

        'redim preserve so it will add to the array
        Dim ArrSize As Integer = 0
        Dim n As Integer

        Dim TempStr As String
        Dim CheckCodeVal As Integer
        Dim CheckCodeVerVal As Integer
        Dim MyCheckCRC As Integer
        Dim tempStr2 As String

    End Sub
    ''' <summary>
    ''' Same scheme over 33 entries, used for module numbers 51 and 61 (GSC).
    ''' </summary>
    Private Sub AutoUpdateCodesForGSC(ByRef CheckKeyID As Integer, ByRef KeyIDFound As Boolean, ByRef ByteArray() As Byte)
        KeyIDFound = False

        'redim preserve so it will add to the array
        Dim ArrSize As Integer = 0
        Dim n As Integer

        ' Indices 1 to 33 below must all be filled, because the loop bound comes from this value.
        ArrSize = 33

        Dim PointerName(ArrSize) As String
        Dim PointerVal(ArrSize) As String

        Dim TempStr As String
        Dim CheckCodeVal As Integer
        Dim CheckCodeVerVal As Integer
        Dim MyCheckCRC As Integer
        Dim tempStr2 As String

        PointerName(1) = "1E 170F061C759C0B2BD"
        PointerName(2) = "50CF4222121612 472FF"
        PointerName(3) = "C5B9AC88F867CE4BC4A1"
        PointerName(4) = "9D81F779F57CEA53C0A6"
        PointerName(5) = "3C201213 163C2B9B7BE"
        PointerName(6) = "52CB41261B 160DF57D0"
        PointerName(7) = "AFAD989F9592938DFA7C"
        PointerName(8) = "DF5AC955CC57D4443135"
        PointerName(9) = "59C3BDA19D85EC6EDA43"
        PointerName(10) = "4A3124 176F270E85CC2"
        PointerName(11) = "2316 969D959D7433C24"
        PointerName(12) = "AFAB9B9B97999687FD67"
        PointerName(13) = "E552CE5FD7452F281D 5"
        PointerName(14) = "B9BEB5B9AB8BE551C1A6"
        PointerName(15) = "A69182E056DD4A3528 F"
        PointerName(16) = "3E392A342B A1B1C1410"
        PointerName(17) = "9B82F77EF573FF7FFD78ED"
        PointerName(18) = "8AF562C2BCA18C8AFE65D9"
        PointerName(19) = "CDB0A78AF979F562DE4FCF"
        PointerName(20) = "A7968CEB58D94B3222 272"
        PointerName(21) = "DE5ED75FDF4D2712 263DF"
        PointerName(22) = "8BF262C0B4B9B6A296998C"
        PointerName(23) = "EB53CC54CCA882F968C9BB"
        PointerName(24) = "80FF73FC75F975EB67CE41"
        PointerName(25) = "908F83EC66CBA29888ED64"
        PointerName(26) = "51CC402727 26FD1412411"
        PointerName(27) = "0776EB77EA77F667D8463A"
        PointerName(28) = "50CF4DD54DD455C8BBBCB7"
        PointerName(29) = "87F66AF46DF171E652DE52"
        PointerName(30) = "EB50C5A09F82E05BCAAAA4"
        PointerName(31) = "AFAF9A86F87CED6BDE4230"
        PointerName(32) = "DE5FD551C4A081FC73F161"
        PointerName(33) = "B64DCB48DB72EE 6"

        PointerVal(1) = "89FD5CE072CD6BCF4B142B"
        PointerVal(2) = "51C891AC86DF77C4B0"
        PointerVal(3) = "047AC695AB87D77DF84618"
        PointerVal(4) = "22182535 D59E07FFB4516"
        PointerVal(5) = "67D365F855EA74C94A1328"
        PointerVal(6) = "8BF34CEE451E3E 37DDC7CD5"
        PointerVal(7) = "58DA7DC191A7B38A88D6"
        PointerVal(8) = "FB66F741132138 179C2"
        PointerVal(9) = "EA53EC4A192E B292A37 0"
        PointerVal(10) = "1A C2A35 B59E675E374C2"
        PointerVal(11) = "DB46152938 A54EA6BCD93"
        PointerVal(12) = "CCB58FAF80DD7BC6B680D8"
        PointerVal(13) = "A79FB980D065FA5CC49FBD91"
        PointerVal(14) = "5036 15FF041152B29 955E0"
        PointerVal(15) = "1F 757E073CD6EF360FB42"
        PointerVal(16) = "291D2734 E2136 670C098A8"
        PointerVal(17) = "C5B999BC96A2BD80FE5DFB"
        PointerVal(18) = "5CC697A7BF9CBE9D85D262"
        PointerVal(19) = "3B263F182A 656EB6ECC6C"
        PointerVal(20) = "C6BC85D362F3431E192634"
        PointerVal(21) = "6FD763FD54E27BD947102C 5"
        PointerVal(22) = "2B132D F2430 F2A2932 927"
        PointerVal(23) = "FA63FF56E070CC6CEB77C4"
        PointerVal(24) = "2E102E A5AEB72C8B088D1"
        PointerVal(25) = "F36AF242112E D2B2F 850EE"
        PointerVal(26) = "BAACB687D976C3918DAAB1"
        PointerVal(27) = "7EE475C99CB788D7461720"
        PointerVal(28) = "0673CA6EF954E471EF4CEB"
        PointerVal(29) = "B096AE8FA6BB9EBFA4B385D9"
        PointerVal(30) = "231B2439152933 A76CF6A"
        PointerVal(31) = "C0B999A3BF93AC8C8EA9"
        PointerVal(32) = "63DB79C194A2BB9D98A6B5"
        PointerVal(33) = "B0AFB684D063F44537"

        ' the key used to encrypt stuff below

        ByteArray(0) = 0
        ByteArray(1) = 0
        ByteArray(2) = 0
        ByteArray(3) = 0
        ByteArray(4) = 0
        ByteArray(5) = 0

        ' Stops on "LASTKEY" or the first match. An entry that throws is skipped by the Catch, and
        ' the loop continues.
        For n = 1 To ArrSize
            Try
                TempStr = Encryption.Crypt("D", Encryption.GetKey(1), PointerName(n))
                If TempStr = "LASTKEY" Then
                    Exit For
                End If
                ' if code is empty, get KEY ID PAIR and skip
                ' - first six digits as one sequence and last 12 as next sequence
                CheckCodeVal = CInt(CommonNumbers.CLong(TempStr, False))

                MyCheckCRC = CommonNumbers.GetCRCValue(TempStr)
                TempStr = Encryption.Crypt("D", Encryption.GetKey(2), PointerVal(n))
                CheckCodeVerVal = CInt(CommonNumbers.CLong(TempStr, False))
                If MyCheckCRC = CheckCodeVerVal Then
                    If CheckCodeVal = CheckKeyID Then
                        KeyIDFound = True
                        Exit For
                    End If
                End If
            Catch ex As Exception

            End Try
        Next n
    End Sub
    ''' <summary>
    ''' Same scheme over five entries, used for module numbers 52 and 62 (XTS). Its arrays are sized
    ''' directly at 5 rather than through ArrSize.
    ''' </summary>
    Private Sub AutoUpdateCodesForXTS(ByRef CheckKeyID As Integer, ByRef KeyIDFound As Boolean, ByRef ByteArray() As Byte)
        KeyIDFound = False

        Dim n As Integer

        Dim TempStr As String
        Dim CheckCodeVal As Integer
        Dim CheckCodeVerVal As Integer
        Dim MyCheckCRC As Integer

        Dim PointerName(5) As String
        Dim PointerVal(5) As String

        PointerName(1) = "F36BDA453D3B2A11 D12"
        PointerName(2) = "FA7FEA4CC2AFBBBAA88F"
        PointerName(3) = "1A1F141A A68C0B7AF88"
        PointerName(4) = "12 D 46BE74C2616 F68DD"
        PointerName(5) = "1012163ED574E074"

        PointerVal(1) = "1175C599AA85D461DA64FB"
        PointerVal(2) = "BCA6BF9BABBF9DBEB898BF"
        PointerVal(3) = "54CA95AB84DC79C7B585D96B"
        PointerVal(4) = "C0A6B58BA7B983D74611"
        PointerVal(5) = "2E2930 A5AF44218 4"


        ByteArray(0) = 0
        ByteArray(1) = 0
        ByteArray(2) = 0
        ByteArray(3) = 0
        ByteArray(4) = 0
        ByteArray(5) = 0

        ' The bound 5 is written out here and is not taken from the array size. Adding an entry
        ' means changing both the Dim sizes and this bound.
        For n = 1 To 5
            Try
                TempStr = Encryption.Crypt("D", Encryption.GetKey(1), PointerName(n))
                If TempStr = "LASTKEY" Then
                    Exit For
                End If
                ' if code is empty, get KEY ID PAIR and skip
                ' - first six digits as one sequence and last 12 as next sequence
                CheckCodeVal = CInt(CommonNumbers.CLong(TempStr, False))

                MyCheckCRC = CommonNumbers.GetCRCValue(TempStr)
                TempStr = Encryption.Crypt("D", Encryption.GetKey(2), PointerVal(n))
                CheckCodeVerVal = CInt(CommonNumbers.CLong(TempStr, False))
                If MyCheckCRC = CheckCodeVerVal Then
                    If CheckCodeVal = CheckKeyID Then
                        KeyIDFound = True
                        Exit For
                    End If
                End If
            Catch ex As Exception

            End Try
        Next n

    End Sub

    ''' <summary>
    ''' Upgrades an older key in place. If this key's serial appears in the table for the given
    ''' product number, it writes the running version into the product's slot, writes six code bytes
    ''' at slot + 10, and steps the update counter in byte 1. AppVerValue is raised afterwards so
    ''' the caller's version test passes.
    ''' </summary>
    Private Sub AutoUpgradeKey(ByRef file As HaspFile, ByRef FeatureNum As aftHASPProdNumEnum, ByRef AppVerValue As Single, ByRef LocalKeyID As Integer, ByRef FileNum As Integer)
        Dim ByteArray(5) As Byte
        Dim KeyIDFound As Boolean
        Dim AddrOffset As Integer
        Dim TempString As String
        Dim File_Error As Integer
        Dim PARdata As AKSHASP.HaspData
        Dim AppVersion As Integer
        Dim UpdateError As Integer
        Dim NewVerNumber As Byte
        Dim n As Integer

        UpdateError = 0
        KeyIDFound = False

        ' Chooses the table by product number. Numbers with an empty Case, and numbers with no
        ' Case at all such as 73, call no search, so KeyIDFound stays False and the routine writes
        ' nothing.
        Select Case FeatureNum
            Case aftHASPProdNumFathom, aftHASPProdNumArrow, aftHASPProdNumImpulse, aftHASPProdNumMercury, aftHASPProdNumTitan
                AutoUpdateCodesForApp(CheckKeyID:=LocalKeyID, KeyIDFound:=KeyIDFound, ByteArray:=ByteArray)
            Case aftHASPProdNumFthGSC, aftHASPProdNumAroGSC
                AutoUpdateCodesForGSC(CheckKeyID:=LocalKeyID, KeyIDFound:=KeyIDFound, ByteArray:=ByteArray)
            Case aftHASPProdNumFthXTS, aftHASPProdNumAroXTS
                AutoUpdateCodesForXTS(CheckKeyID:=LocalKeyID, KeyIDFound:=KeyIDFound, ByteArray:=ByteArray)
            Case aftHASPProdNumFthAPS, aftHASPProdNumAroAPS
                AutoUpdateCodesForAPS(CheckKeyID:=LocalKeyID, KeyIDFound:=KeyIDFound, ByteArray:=ByteArray)
            Case aftHASPProdNumFthANS, aftHASPProdNumAroANS
                AutoUpdateCodesForANS(CheckKeyID:=LocalKeyID, KeyIDFound:=KeyIDFound, ByteArray:=ByteArray)
            Case aftHASPProdNumChempakData
                ' any value here?
            Case aftHASPProdNumEUS, aftHASPProdNumSteamCalc, aftHASPProdNumCPViewer, aftHASPProdNumCPAddin
                AutoUpdateCodesForApp(CheckKeyID:=LocalKeyID, KeyIDFound:=KeyIDFound, ByteArray:=ByteArray)
            Case aftHASPProdNumFathomStudent

            Case 3
            Case 4
            Case 5
            Case 14
            Case 15
            Case aftHASPProdNumFthSSL
            Case aftHASPProdNumFthNSL
            Case 63
            Case 64
        End Select

        ' These debug lines write to the Token.dbg file handle that LogIntoUSBKey opened. FileNum
        ' is only valid while DebugTokens is on.
        If DebugTokens Then PrintLine(FileNum, "  App/Module   = " & GetNameFromApp(FeatureNum) & " " & Microsoft.VisualBasic.Strings.Format(AppVerValue, "#0.0"))
        If DebugTokens Then PrintLine(FileNum, "  AutoUpdate   = " & ToSTR(KeyIDFound))

        If KeyIDFound = True Then
            ' setup the code number
            Dim tmpstr As String = ""
            ' Formats the running version with at least two integer digits and one decimal.
            ' Example: 12.5 gives "12.5" and 9.5 gives "09.5". Removing the decimal symbol then
            ' leaves "125" or "095".
            TempString = Microsoft.VisualBasic.Strings.Format(GetAppVersion(tmpstr), "00.0")

            Dim tmpStr2 As String = TempString
            tmpstr = CommonNumbers.GetDecimalSymbol()
            ' Uses the current decimal symbol rather than a fixed ".", so a locale that formats
            ' 12.5 as "12,5" still gives "125".
            TempString = ReplaceStringWithString(tmpStr2, tmpstr, "", False)

            ' write out version to the main sector to keep the File_Error declaration below
            AddrOffset = GetMemoryOffsetFromApp(FeatureNum)
            ' Writes the first three characters as ASCII bytes at slot, slot + 1 and slot + 2.
            ' LogIntoUSBKey's version loop and CheckForKeyInUse read these same three bytes.
            ' Example for slot 16: "1","2","5" go to bytes 16, 17 and 18.
            For MyCount As Integer = 0 To 2
                file.FilePos = (AddrOffset + MyCount) * file.TypeSize(17)
                NewVerNumber = CByte(CommonStrings.AFTtoAsc(TempString.Substring(MyCount, 1)))
                File_Error = file.WriteByte(NewVerNumber)
                If File_Error <> 0 Then
                    If DebugTokens Then PrintLine(FileNum, "Failed to write to memory location " & ToSTR(AddrOffset + MyCount) & ".") : UpdateError = 1
                End If
            Next MyCount

            ' write out the codes to the main sector so that the app spec can be used
            AddrOffset = AddrOffset + 10 'the next 6 bytes after the ver number
            For MyCount As Integer = 1 To 6
                file.FilePos = (AddrOffset + MyCount - 1) * file.TypeSize(17)
                File_Error = file.WriteByte(ByteArray((MyCount - 1)))
                If File_Error <> 0 Then
                    If DebugTokens Then PrintLine(FileNum, "Failed to write to memory location " & ToSTR(AddrOffset + MyCount - 1) & ".") : UpdateError = 2
                End If
            Next MyCount

            ' increaseby 1 the update number
            AddrOffset = 1
            file.FilePos = (AddrOffset * file.TypeSize(17))
            PARdata = CType(file.ReadByte, AKSHASP.HaspData)
            n = PARdata.Integer + 1
            If n > 255 Then
                n = 1
            End If
            File_Error = file.WriteByte(CType(n, Byte))
            If File_Error <> 0 Then
                If DebugTokens Then PrintLine(FileNum, "Failed to write to update number (" & ToSTR(n) & ").") : UpdateError = 2
            End If


            ' update the app verion to indicate the key has been written to so we don't have to re-write everytime
            If UpdateError = 0 Then
                AppVerValue = CSng(GetAppVersion("") + 0.001)
                If DebugTokens Then PrintLine(FileNum, "  Upgraded Ver = " & Microsoft.VisualBasic.Strings.Format((AppVerValue - 0.001), "#0.0"))
            End If

        End If

    End Sub
    ''' <summary>
    ''' Blanks a key whose serial is on InvalidKeyList. It writes status 2, zeroes every product
    ''' slot in main memory and fills the license area with 255. OKToProceed is set False only when
    ''' the serial is listed; otherwise the caller's value is kept.
    ''' </summary>
    Private Sub CheckForInvalidKey(ByRef LocalKey As Hasp, ByRef CheckID As Integer, ByRef FileNum As Integer, ByRef OKToProceed As Boolean)
        Dim File As HaspFile
        Dim ErrCode As Integer
        Dim NewStatus As Byte
        Dim KeyIDValid As Boolean
        Dim ModStart As Integer
        Dim ModEnd As Integer
        Dim n As Integer

        ' InvalidKeyList returns True when the serial is on the list. A False result leaves the
        ' key and OKToProceed as they were.
        KeyIDValid = InvalidKeyList(CheckKeyID:=CheckID)
        If KeyIDValid = False Then
            Exit Sub
        End If

        ' the key is wiped or expired so overwrite the status flag to PAR (now wiped), all version and codes, and licenses.

        OKToProceed = False
        If DebugTokens Then PrintLine(FileNum, "  KeyID On List= " & ToSTR(CheckID))

        ' Byte 2 is the status byte. LogIntoUSBKey and ShowUSBKeyDiag accept only 1 there, so the
        ' 2 written here makes every later check report an inactive key.
        File = CType(LocalKey.GetFile(65520), AKSHASP.HaspFile)
        n = 2
        File.FilePos = (n * File.TypeSize(17))
        If File.IsLoggedIn = False Then
            If DebugTokens Then PrintLine(FileNum, "  Is Logged In = False") : Exit Sub
        End If
        NewStatus = 2
        ErrCode = File.WriteByte(CType(NewStatus, Byte))
        If ErrCode <> 0 Then
            If DebugTokens Then PrintLine(FileNum, "  Error writing status.")
        End If
        ' zero out the main sector until the end of the mem block
        '
        ModStart = 16
        ' The zeroed range is bytes 16 to 1263. This covers every slot GetMemoryOffsetFromApp
        ' returns, the highest being 1184 to 1199. Bytes 0 to 15 (data version, counter, status
        ' and ID pairs) are left as they are.
        ModEnd = 1279 - ModStart
        For n = ModStart To ModEnd
            File.FilePos = (n * File.TypeSize(17))
            NewStatus = 0
            ErrCode = File.WriteByte(CType(NewStatus, Byte))
            If ErrCode <> 0 Then
                If DebugTokens Then PrintLine(FileNum, "  Error main at byte #" & ToSTR(n))
            End If
        Next n

        ' zero the license sector
        File = Nothing
        ' The license file is filled with 255 over bytes 0 to 447, which is four bytes for each of
        ' 112 product numbers. CheckForKeyInUse reports a 255 user byte as "0".
        File = CType(LocalKey.GetFile(65522), AKSHASP.HaspFile)
        ModStart = 0
        ModEnd = (4 * 112) - 1 'size of a memory block * license size
        If File.IsLoggedIn = False Then
            If DebugTokens Then PrintLine(FileNum, "  License Is Logged In = False") : Exit Sub
        End If
        For n = ModStart To ModEnd
            File.FilePos = (n * File.TypeSize(17))
            NewStatus = 255
            ErrCode = File.WriteByte(CType(NewStatus, Byte))
            If ErrCode <> 0 Then
                If DebugTokens Then PrintLine(FileNum, "  Error main at byte #" & ToSTR(n))
            End If
        Next n

        File = Nothing

    End Sub
    ''' <summary>
    ''' Main key check. It logs in to the feature (CheckType 0 or 2) or reuses a stored handle
    ''' (CheckType 1). With GetKeyInfo it reads the serial, key type, data version, status and ID
    ''' pairs. In all cases it checks the product's version bytes, upgrades older keys, and confirms
    ''' the encrypted profile. The result goes into locHASPERROR, which is then mapped to
    ''' CheckStatus and USBKeyErrorCode; on success, CheckType 0 also returns the user count and
    ''' serial.
    ''' </summary>
    Friend Sub LogIntoUSBKey(ByRef CheckType As Integer, ByRef FeatureNum As aftHASPProdNumEnum, ByRef ReturnMessage As String, ByRef CheckStatus As cccheckEnum, ByRef USBKeyErrorCode As Integer, ByRef KeyType As aftHASPKeyType, ByRef NumNetUsers As Integer, ByRef ProdSerialNum As Integer, ByRef GetKeyInfo As Boolean)
        'CheckType = 0; get the key ID and store it, then verify the other info
        'CheckType = 1; check the verification info only on the store key, AppFeatureString, AppVersionString, AppNumUsersString are returned void
        'CheckType = 2; Logs in then checks the Feature, i.e. does the 'login check' (applies only to GSC, XTS, SSL, PFA, APS, and ANS)
        '
        ' Stored KeyID (USBKeyID)
        ' This code will get the stored KeyID.
        '
        Dim USBHaspKeyRead As AKSHASP.HaspData

        Dim KeyApp As AKSHASP.Hasp
        Dim HaspData As AKSHASP.HaspData
        Dim HaspFile As AKSHASP.HaspFile
        Dim YESNOCancel As Short
        Dim File As System.IO.StreamWriter
        Dim FileNum As Integer
        Dim XMLDoc As XmlDocument
        Dim XMLNodeList As XmlNodeList
        Dim XMLNode As XmlNode
        Dim XMLNode2 As XmlNode
        Dim FeatureName As String
        Dim locHASPERROR As aftHASPErrorEnum
        Dim MyKeySerial As Integer
        Dim ReadNumUsers As Integer
        Dim NumActiveUsers As Integer
        Dim SessionInfo As String
        Dim OutErr1 As String
        Dim OutErr2 As String
        Dim MyKeyProfile As String
        Dim MyKeyStatus As Short
        Dim MyKeyData As Integer
        Dim XMLInfo As String
        Dim KeyNum As Integer
        Dim ModStart As Integer
        Dim SerialNumber As Integer
        Dim NumIDPairs As Integer
        Dim IDPairCode As Integer
        Dim IDPairError As Integer
        Dim LegacyObj As AKSHASP.HaspLegacy
        Dim NetStatus As String
        Dim NetServerName As String
        Dim NetServerAddr As String
        Dim OK As Boolean
        Dim StatCode As Integer
        Dim ReadKeyLock As String
        Dim strLockFileLocation As String
        Dim NumIndex As Integer
        Dim strReturn As New System.Text.StringBuilder(128)
        Dim varLength As Integer
        Dim LicVersion As Single
        Dim RunVersion As Single
        Dim OldVer As Single
        Dim NumUsers As Integer
        Dim InUseError As Integer
        Dim MyKeyEncrypt As String
        Dim MyVersionString As String
        Dim EncryptError As String
        Dim UseFileLoc As Integer
        Dim EncryptStartLoc As Integer
        Dim EncryptString As String

        ' In EXE_Mode, run-time errors from here on skip the failing statement and go on to the
        ' next one, instead of stopping the routine.
        If EXE_Mode Then
            On Error Resume Next

        End If

        Dim HaspFeature As AKSHASP.HaspFeature
        Dim HaspCustomInfo As AKSHASP.HaspInfo
        Dim LegacyObjInfo As AKSHASP.HaspLegacy

        ' Opens Token.dbg just to log the entry and closes it again. The file is reopened further
        ' down and stays open for the rest of the routine.
        If DebugTokens Then
            FileNum = FreeFile()
            FileOpen(FileNum, BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(FileNum, "  In LogIntoUSBKey")
            FileClose(FileNum)
        End If

        ' CheckType 0 clears the stored serial for the product's group, to be refilled from the
        ' key. Other types copy it into KeyNum for the mismatch test. Numbers in no group leave
        ' KeyNum at 0, so that test is skipped.
        If CheckType = 0 Then
            Select Case FeatureNum
                Case aftHASPProdNumFathom, aftHASPProdNumArrow, aftHASPProdNumImpulse, aftHASPProdNumMercury, aftHASPProdNumTitan, aftHASPProdNumXStream
                    USBKeyID = 0
                Case aftHASPProdNumFthGSC, aftHASPProdNumAroGSC
                    USBKeyIDGST = 0
                Case aftHASPProdNumFthXTS, aftHASPProdNumAroXTS
                    USBKeyIDXTS = 0
                Case aftHASPProdNumFthSSL, aftHASPProdNumImpSSL
                    USBKeyIDSSL = 0
                Case aftHASPProdNumXtrPFA, aftHASPProdNumImpPFA
                    USBKeyIDPFA = 0
                Case aftHASPProdNumFthAPS, aftHASPProdNumAroAPS
                    USBKeyIDAPS = 0
                Case aftHASPProdNumFthANS, aftHASPProdNumAroANS
                    USBKeyIDANS = 0
                Case aftHASPProdNumChempakData
                    USBKeyIDCPData = 0
                Case Else
            End Select
        Else
            Select Case FeatureNum
                Case aftHASPProdNumFathom, aftHASPProdNumArrow, aftHASPProdNumImpulse, aftHASPProdNumMercury, aftHASPProdNumTitan, aftHASPProdNumXStream
                    KeyNum = USBKeyID
                Case aftHASPProdNumFthGSC, aftHASPProdNumAroGSC
                    KeyNum = USBKeyIDGST
                Case aftHASPProdNumFthXTS, aftHASPProdNumAroXTS
                    KeyNum = USBKeyIDXTS
                Case aftHASPProdNumFthSSL, aftHASPProdNumImpSSL
                    KeyNum = USBKeyIDSSL
                Case aftHASPProdNumXtrPFA, aftHASPProdNumImpPFA
                    KeyNum = USBKeyIDPFA
                Case aftHASPProdNumFthAPS, aftHASPProdNumAroAPS
                    KeyNum = USBKeyIDAPS
                Case aftHASPProdNumFthANS, aftHASPProdNumAroANS
                    KeyNum = USBKeyIDANS
                Case aftHASPProdNumChempakData
                    KeyNum = USBKeyIDCPData
                Case Else
            End Select
        End If

        ' NumIDPairs starts at 30 but is replaced by the CRC-based value before the ID-pair loop
        ' uses it.
        locHASPERROR = aftHASPErrorEnum.aftHASPErrorNone
        NumIDPairs = 30
        ReturnMessage = ""
        ' Outside EXE_Mode, in a demo, or in the viewer, the routine reports a found token without
        ' touching the key. The ByRef outputs other than CheckStatus and ReturnMessage keep their
        ' entry values.
        If (EXE_Mode = False) Or (DemoType > 0) Or ViewerVersion Then
            CheckStatus = cccheckEnum.cccheckTokenFound
            Exit Sub
        End If

        ' If no errors occur after here then the key is valid.
        On Error Resume Next
        ' Defaults to NoToken. The mapping at the end replaces this only for the errors it handles
        ' explicitly.
        CheckStatus = cccheckEnum.cccheckNoToken
        Err.Clear()

        OK = True
        If DebugTokens Then
            FileNum = FreeFile()
            FileOpen(FileNum, BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            Select Case FeatureNum
                Case aftHASPProdNumFathom, aftHASPProdNumArrow, aftHASPProdNumImpulse, aftHASPProdNumMercury, aftHASPProdNumTitan, aftHASPProdNumXStream
                    PrintLine(FileNum, "===== Looking for the application on a USB Key =====")
                Case aftHASPProdNumFthCST, aftHASPProdNumAroCST
                    PrintLine(FileNum, "===== Looking for the CST Module on a USB Key =====")
                Case aftHASPProdNumFthGSC, aftHASPProdNumAroGSC
                    PrintLine(FileNum, "===== Looking for the GSC Module on a USB Key =====")
                Case aftHASPProdNumFthXTS, aftHASPProdNumAroXTS
                    PrintLine(FileNum, "===== Looking for the XTS Module on a USB Key =====")
                Case aftHASPProdNumFthSSL, aftHASPProdNumImpSSL
                    PrintLine(FileNum, "===== Looking for the SSL Module on a USB Key =====")
                Case aftHASPProdNumXtrPFA, aftHASPProdNumImpPFA
                    PrintLine(FileNum, "===== Looking for the PFA Module on a USB Key =====")
                Case aftHASPProdNumFthAPS, aftHASPProdNumAroAPS
                    PrintLine(FileNum, "===== Looking for the APS Module on a USB Key =====")
                Case aftHASPProdNumFthANS, aftHASPProdNumAroANS
                    PrintLine(FileNum, "===== Looking for the ANS Module on a USB Key =====")
                Case aftHASPProdNumFthNSL
                    PrintLine(FileNum, "===== Looking for the NSL Module on a USB Key =====")
                Case aftHASPProdNumChempakData
                    PrintLine(FileNum, "===== Looking for the Chempak data on a USB Key =====")
                Case aftHASPProdNumEUS, aftHASPProdNumSteamCalc, aftHASPProdNumCPViewer, aftHASPProdNumCPAddin
                    PrintLine(FileNum, "===== Looking for the application on a USB Key =====")
                Case aftHASPProdNumFathomStudent

                Case 3
                Case 4
                Case 5
                Case 14
                Case 15
                Case 17
                Case 18
                Case 19
                Case 57
                Case 58
                Case 59
                Case 63
                Case 64
                Case 67
                Case 68
                Case 69
                Case 70
                Case 71
                Case 72
            End Select
            PrintLine(FileNum, "  CheckType   = " & CheckType)
            PrintLine(FileNum, "  FeatureNum  = " & FeatureNum)
        End If

        ' A fresh application object is made on every call. CheckForKeyInUse, called further down,
        ' reads the same field, and the field is cleared at the end of this routine.
        haspApp = New HaspApplication

        OK = True
        If DebugTokens Then PrintLine(FileNum, "  Looking for feature #" & ToSTR(FeatureNum) & ".")


        ' no login needed for verification checks, only for a usb key check, along with the license check
        If CheckType = 0 Or CheckType = 2 Then


            ' Uses the product number as the HASP feature id, with the same option value 8192 that
            ' CheckForKeyInUse uses for feature 0.
            HaspFeature = CType(haspApp.FromProgNumFeature(CInt(FeatureNum)), AKSHASP.HaspFeature)
            StatCode = CInt(HaspFeature.SetOptions(8192, 0))
            If DebugTokens Then PrintLine(FileNum, "  SetOptions   = " & ToSTR(StatCode))
            KeyApp = CType(haspApp.Hasp(HaspFeature), AKSHASP.Hasp)

            ' A missing handle is recorded as CannotFindKey and sets OK to False, so every later
            ' step that tests OK is skipped.
            If KeyApp Is Nothing Then
                If DebugTokens Then PrintLine(FileNum, "  Error setting key to Feature.")
                locHASPERROR = aftHASPErrorEnum.aftHASPErrorCannotFindKey
                OK = False
            End If
        Else 'check type is 1
            ' CheckType 1 reuses handles only for numbers 6, 61, 62, 65, 66 and 10, because only
            ' those are kept at the end of a CheckType 0 call. Other numbers leave KeyApp unset.
            Select Case FeatureNum
                Case aftHASPProdNumArrow
                    KeyApp = haspKeyProduct
                Case aftHASPProdNumAroGSC
                    KeyApp = haspKeyGSC
                Case aftHASPProdNumAroXTS
                    KeyApp = haspKeyXTS
                Case aftHASPProdNumAroAPS
                    KeyApp = haspKeyAPS
                Case aftHASPProdNumAroANS
                    KeyApp = haspKeyANS
                Case aftHASPProdNumChempakData
                    KeyApp = haspKeyChempakData
                Case 63

                Case 64

                Case Else
            End Select
        End If


        If CheckType = 0 Or CheckType = 2 Then
            ' In from a check function related to another peace of code, check GSC, XTS, SSL, PFA, APS login
            If DebugTokens Then PrintLine(FileNum, "  Logging into the key.")
            ' A nonzero login status counts as True in the If, so any HASP error code becomes
            ' FeatureNotAvailable.
            StatCode = CInt(KeyApp.Login(vendorCode))
            If StatCode Then
                ' Feature not available.
                ' Login to demo mode failed. Exiting...
                If DebugTokens Then PrintLine(FileNum, "  Feature #" & ToSTR(FeatureNum) & " not available: " & StatusCode(StatCode))
                locHASPERROR = aftHASPErrorEnum.aftHASPErrorFeatureNotAvailable
                OK = False
            Else
                If DebugTokens Then PrintLine(FileNum, "  Feature #" & ToSTR(FeatureNum) & " OK")
            End If
        Else
            ' check the login status, yes or no
            If KeyApp.IsLoggedIn = False Then
                If DebugTokens Then PrintLine(FileNum, "  Feature #" & ToSTR(FeatureNum) & " not logged in: " & StatusCode(StatCode))
                locHASPERROR = aftHASPErrorEnum.aftHASPErrorFeatureNotAvailable
                OK = False
            End If
        End If


        ' read the key and parse the XML data for the key ID
        ' 0 = first read of the select usb locations, 3. Yes = grab the key ID's, read number of users, Other = do nothing.
        If GetKeyInfo = True Then
            ' With GetKeyInfo False, the XML, type, status, ID-pair and blanked-key checks are all
            ' skipped. Only the version and profile checks below run, and KeyType and NumIndex
            ' keep their entry values.
            If OK = True Then
                If DebugTokens Then PrintLine(FileNum, "  Getting the key information.")
                ' Asks the key for its KeyInfo XML. The serial and the network type are read from
                ' this XML below.
                HaspData = CType(KeyApp.GetSessionInfo(KeyApp.KeyInfo), AKSHASP.HaspData)
                If HaspData.Status Or HaspData Is Nothing Then
                    If DebugTokens Then PrintLine(FileNum, "  Error getting the key information: " & StatusCode(HaspData.Status))
                    locHASPERROR = aftHASPErrorEnum.aftHASPErrorCannotGetKeyInfo
                    OK = False
                End If
            End If

            If OK = True Then
                If DebugTokens Then PrintLine(FileNum, "  Reading the key information.")
                XMLDoc = New XmlDocument
                XMLDoc.LoadXml(HaspData.String)

                ' get uqique id value for usb keys
                If DebugTokens Then PrintLine(FileNum, "  Reading the key ID.")
                ' Only the first haspid node is used. If there is none, the XML is treated as
                ' unreadable.
                XMLNodeList = XMLDoc.SelectNodes("hasp_info/keyspec/hasp/haspid")
                If (XMLNodeList Is Nothing) Or (XMLNodeList.Count = 0) Then
                    If DebugTokens Then PrintLine(FileNum, "  Error getting the key ID ")
                    locHASPERROR = aftHASPErrorEnum.aftHASPErrorCannotParseXMLData
                    OK = False
                Else
                    ' Converts the node text to Integer. A serial that does not fit in an Integer
                    ' is not handled here.
                    MyKeySerial = CType(XMLNodeList.Item(0).InnerText, Integer)

                    If DebugTokens Then PrintLine(FileNum, "  Read Key ID  = " & ToSTR(MyKeySerial))
                    If DebugTokens Then PrintLine(FileNum, "  Saved Key ID = " & ToSTR(KeyNum))
                    If CheckType = 0 Then
                        Select Case FeatureNum
                            Case aftHASPProdNumFathom, aftHASPProdNumArrow, aftHASPProdNumImpulse, aftHASPProdNumMercury, aftHASPProdNumTitan, aftHASPProdNumXStream
                                USBKeyID = MyKeySerial
                            Case aftHASPProdNumFthGSC, aftHASPProdNumAroGSC
                                USBKeyIDGST = MyKeySerial
                            Case aftHASPProdNumFthXTS, aftHASPProdNumAroXTS
                                USBKeyIDXTS = MyKeySerial
                            Case aftHASPProdNumFthSSL, aftHASPProdNumImpSSL
                                USBKeyIDSSL = MyKeySerial
                            Case aftHASPProdNumXtrPFA, aftHASPProdNumImpPFA
                                USBKeyIDPFA = MyKeySerial
                            Case aftHASPProdNumFthAPS, aftHASPProdNumAroAPS
                                USBKeyIDAPS = MyKeySerial
                            Case aftHASPProdNumFthANS, aftHASPProdNumAroANS
                                USBKeyIDANS = MyKeySerial
                            Case aftHASPProdNumChempakData
                                USBKeyIDCPData = MyKeySerial
                            Case Else
                        End Select
                    Else
                        If CheckType = 2 Then
                            ' no key ID matching, just KeyID login
                        Else
                            ' KeyNum 0 means no serial was stored, so the test is skipped.
                            ' Otherwise a different serial on the same feature is reported as
                            ' KeyIDMismatch, which maps to cccheckUSBKeyChanged.
                            If MyKeySerial <> KeyNum And KeyNum > 0 Then
                                locHASPERROR = aftHASPErrorEnum.aftHASPErrorKeyIDMismatch
                                OK = False
                            End If
                        End If
                    End If
                End If
            End If

            ' get the key type
            If OK = True Then
                If DebugTokens Then PrintLine(FileNum, "  Getting the key type.")
                ' Reads nethasptype. "UNLIMITED" counts as 250, 0 is a stand-alone key, 10 and 50
                ' map to the matching network types, and any other number maps to Net250. Example:
                ' "25" becomes Net250.
                XMLNodeList = XMLDoc.SelectNodes("hasp_info/keyspec/hasp/nethasptype")
                If (XMLNodeList Is Nothing) Or (XMLNodeList.Count = 0) Then
                    If DebugTokens Then PrintLine(FileNum, "  Error getting the key type ")
                    OK = False
                Else
                    XMLInfo = XMLNodeList.Item(0).InnerText
                    If ToUpperAFT(XMLInfo).Trim = "UNLIMITED" Then
                        NumIndex = 250
                    Else
                        NumIndex = CInt(XMLInfo)
                    End If
                    ' A stand-alone key with an rtc node under keycaps is time-limited. Without
                    ' that node it is the plain single-user type.
                    If NumIndex = 0 Then
                        XMLNodeList = XMLDoc.SelectNodes("hasp_info/keyspec/keycaps/rtc")
                        If (XMLNodeList Is Nothing) Or (XMLNodeList.Count = 0) Then
                            KeyType = aftHASPKeyType.aftHASPKeyTypeMax
                        Else
                            KeyType = aftHASPKeyType.aftHASPKeyTypeTime
                        End If
                    Else
                        If NumIndex = 10 Then
                            KeyType = aftHASPKeyType.aftHASPKeyTypeNet10
                        Else
                            If NumIndex = 50 Then
                                KeyType = aftHASPKeyType.aftHASPKeyTypeNet50
                            Else
                                KeyType = aftHASPKeyType.aftHASPKeyTypeNet250
                            End If
                        End If
                    End If
                    If DebugTokens Then
                        Select Case KeyType
                            Case aftHASPKeyType.aftHASPKeyTypeMax
                                PrintLine(FileNum, "  Key Type     = single user stand-alone key")
                            Case aftHASPKeyType.aftHASPKeyTypeTime
                                PrintLine(FileNum, "  Key Type     = time-limited, stand-alone key")
                            Case Else
                                PrintLine(FileNum, "  Key Type     = " & ToSTR(NumIndex) & " user network key")
                        End Select
                    End If
                End If
            End If

            ' getting the data location
            If OK = True Then
                ' Opens main memory for the data-version and status reads. The version check
                ' further down opens it again, because that check also runs when GetKeyInfo is
                ' False.
                HaspFile = CType(KeyApp.GetFile(65520), AKSHASP.HaspFile)
                If HaspFile.IsLoggedIn = False Then
                    If DebugTokens Then PrintLine(FileNum, "  Failed to get HaspFile object.")
                    locHASPERROR = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                    OK = False
                End If
            End If

            ' reading the data version
            If OK = True Then
                ' from file pointer 1
                ModStart = 0
                ' Byte 0 is the data version. A value of 2 or more turns on the ID-pair check
                ' below.
                HaspFile.FilePos = ModStart * HaspFile.TypeSize(17)
                HaspData = CType(HaspFile.ReadByte, AKSHASP.HaspData)
                If HaspData.Status Then
                    If DebugTokens Then PrintLine(FileNum, "  Error getting byte #" & ToSTR(ModStart) & " from key data version: " & StatusCode(HaspData.Status))
                    locHASPERROR = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                    OK = False
                Else
                    MyKeyData = CType(HaspData.Integer, Integer)
                    If DebugTokens Then PrintLine(FileNum, "  Key Data     = " & ToSTR(MyKeyData))
                End If
            End If

            ' num sites
            '
            ' PROs, PROEs, and Combos - both X.XX and Y.YY will be stored as X.XX.
            ' Only 5 sites = 5.00 allowed
            ' If key states more sites (6 to 10) then will use 5.00 = 5 sites.
            ' X.XX and Y.YY will be used in all code. No futher sites or primes sites can be defined.
            ' If firstInteger is 99 then never expires.

            ' getting the status, 2nd pointer
            If OK = True Then
                ' Byte 2 must be exactly 1. Any other value, including the 2 written by
                ' CheckForInvalidKey, gives InactiveKey.
                ModStart = 2
                HaspFile.FilePos = ModStart * HaspFile.TypeSize(17)
                HaspData = CType(HaspFile.ReadByte, AKSHASP.HaspData)
                If HaspData.Status Then
                    If DebugTokens Then PrintLine(FileNum, "  Error getting byte #" & ToSTR(ModStart) & " from active status: " & StatusCode(HaspData.Status))
                    locHASPERROR = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                    OK = False
                Else
                    If DebugTokens Then PrintLine(FileNum, "  Key Status   = " & ToSTR(HaspData.Integer))
                    If HaspData.Integer <> 1 Then
                        ' the key is either wiped or expired since the status is active,
                        ' FUllerene (2011) should never check status to appear as active but the license number is wiped (zeros)
                        locHASPERROR = aftHASPErrorEnum.aftHASPErrorInactiveKey
                        OK = False
                    End If
                End If
            End If

            ' the check of the ID pair below can skipped since it was already done to verify the connection above
            If OK = True And CheckType = 0 And MyKeyData >= 2 Then
                ' The expected ID pairs come from the absolute CRC of the serial's text. Example:
                ' if the CRC is 12345, the string "12345" is split from the right into 45, 23 and
                ' 1.
                OutErr1 = ToSTR(MyKeySerial)
                NumIDPairs = Math.Abs(GetCRCValue(OutErr1))
                OutErr2 = ToSTR(NumIDPairs)
                ModStart = 0
                ' Takes two digits at a time from the right end, and one digit when only one is
                ' left. Tracing "12345": pair 1 is 45 from byte 3, pair 2 is 23 from byte 4, pair
                ' 3 is 1 from byte 5.
                Do Until OutErr2 = ""
                    If OutErr2.Length = 1 Then
                        IDPairCode = CInt(CommonNumbers.CInteger(OutErr2, False))
                        OutErr2 = ""
                    Else
                        IDPairCode = CInt(CommonNumbers.CInteger(OutErr2.Substring(OutErr2.Length - 2), False))
                        OutErr2 = OutErr2.Substring(0, OutErr2.Length - 2)
                    End If
                    ModStart = ModStart + 1
                    ' Only the first six pairs are compared, against bytes 3 to 8. Any digits
                    ' beyond twelve are used up without being checked.
                    If ModStart <= 6 Then
                        HaspFile.FilePos = (3 + ModStart - 1) * HaspFile.TypeSize(17)
                        HaspData = CType(HaspFile.ReadByte, AKSHASP.HaspData)
                        If HaspData.Status Then
                            If DebugTokens Then PrintLine(FileNum, "  Error getting byte #" & ToSTR(ModStart) & " from KeyID: " & StatusCode(HaspData.Status))
                            locHASPERROR = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                            OK = False
                        Else
                            If DebugTokens Then PrintLine(FileNum, "  ID Pair(" & ToSTR(ModStart) & ")   = " & ToSTR(HaspData.Integer) & ", " & ToSTR(IDPairCode))
                            If HaspData.Integer <> IDPairCode Then
                                locHASPERROR = aftHASPErrorEnum.aftHASPErrorKeyIDInvalid
                                OK = False
                            End If
                        End If
                    End If
                    If OK = False Then Exit Do
                Loop
            End If

            ' Check for wiped key information
            If OK = True And CheckType = 0 Then
                ' Only the main application numbers and 7, 8, 12 and 13 are checked against the
                ' invalid list. A listed key is blanked there, and OK comes back False.
                Select Case FeatureNum
                    Case aftHASPProdNumFathom, aftHASPProdNumArrow, aftHASPProdNumImpulse, aftHASPProdNumMercury, aftHASPProdNumTitan, aftHASPProdNumXStream
                        CheckForInvalidKey(LocalKey:=KeyApp, CheckID:=MyKeySerial, FileNum:=FileNum, OKToProceed:=OK)
                    Case aftHASPProdNumEUS, aftHASPProdNumSteamCalc, aftHASPProdNumCPViewer, aftHASPProdNumCPAddin
                        CheckForInvalidKey(LocalKey:=KeyApp, CheckID:=MyKeySerial, FileNum:=FileNum, OKToProceed:=OK)
                    Case aftHASPProdNumFathomStudent         ' Student edition

                    Case 3
                    Case 4
                    Case 5
                    Case aftHASPProdNumChempakData
                        ' chempak handled elsewhere
                    Case 14
                    Case 15
                    Case Else
                End Select
                ' Any failure from CheckForInvalidKey is reported as KeyWiped, whatever step
                ' inside it stopped.
                If OK = False Then locHASPERROR = aftHASPErrorEnum.aftHASPErrorKeyWiped
            End If
            XMLDoc = Nothing

            If DebugTokens Then PrintLine(FileNum, "  OKToProceed  = " & ToSTR(OK))
        End If

        ' version check
        If OK = True Then
            If DebugTokens Then PrintLine(FileNum, "  Getting version information.")
            ' Reopens main memory because the earlier open sits inside the GetKeyInfo block, and
            ' this path must also work when that block was skipped.
            HaspFile = CType(KeyApp.GetFile(65520), AKSHASP.HaspFile)
            If HaspFile.IsLoggedIn = False Then
                If DebugTokens Then PrintLine(FileNum, "  Failed to get HaspFile object main memory.")
                locHASPERROR = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                OK = False
            End If
        End If

        If OK = True Then
            ' The size query is used only to confirm the file can be read. A first failure is
            ' retried once after Delay(5) before it counts as a reading error.
            HaspData = CType(HaspFile.FileSize, AKSHASP.HaspData)

            If HaspData.Status Then
                If DebugTokens Then PrintLine(FileNum, "  Failed to determine file size the first time.")
                HaspData = Nothing

                ' 1/19/11 added to add more time to attempt to get a USB key data... only needed one time in testing
                Delay(5)
                '

                HaspData = CType(HaspFile.FileSize, AKSHASP.HaspData)
                If HaspData.Status Then
                    If DebugTokens Then PrintLine(FileNum, "  Failed to determine file size.")
                    locHASPERROR = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                    OK = False
                End If
            End If
        End If

        'get key serial number this way
        If OK = True Then
            ' Zero means the number has no slot in GetMemoryOffsetFromApp and is treated as a
            ' reading error. Every later read and write depends on this offset.
            ModStart = GetMemoryOffsetFromApp(FeatureNum)
            If DebugTokens Then PrintLine(FileNum, "  Key ML       = " & ToSTR(ModStart) & ", " & Convert.ToString(ModStart, 16).ToUpper & "h")
            If ModStart = 0 Then
                locHASPERROR = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                OK = False
            End If
        End If

        If OK = True Then
            Select Case FeatureNum
                Case aftHASPProdNumChempakData

                    ' Product 10 uses the fixed prefix "10" and a minimum version of 1, not the
                    ' running application's number and version.
                    MyVersionString = "10"
                    OldVer = 1

                Case Else
                    ' Other products prefix the two-digit application number. Example: application
                    ' number 6 gives "06", so stored bytes "1","2","5" make MyVersionString
                    ' "06125".
                    MyVersionString = Microsoft.VisualBasic.Strings.Format(GetAppNumber(""), "00")
                    OldVer = GetAppVersion("")
            End Select

            ' Appends the three version characters from the slot, the same bytes AutoUpgradeKey
            ' writes.
            For MyCount As Integer = 1 To 3
                HaspFile.FilePos = (ModStart + MyCount - 1) * HaspFile.TypeSize(17)
                HaspData = CType(HaspFile.ReadByte, AKSHASP.HaspData)
                If HaspData.Status Then
                    If DebugTokens Then PrintLine(FileNum, "  Error getting byte #" & ToSTR(MyCount) & " from version: " & StatusCode(HaspData.Status))
                    locHASPERROR = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                    OK = False
                    Exit For
                Else
                    If DebugTokens Then PrintLine(FileNum, "  Ver byte #" & ToSTR(MyCount) & "  = " & Convert.ToChar(HaspData.Long) & ", " & ToSTR(HaspData.Long))
                    MyVersionString = MyVersionString & Convert.ToChar(HaspData.Long)
                End If
            Next
        End If
        If OK = True Then
            ' The 0.001 margin stops floating-point rounding from failing a key whose version
            ' equals OldVer.
            LicVersion = CType(GetAppVersion(MyVersionString) + 0.001, Single)
            If LicVersion < OldVer Then
                ' Version is not valid so exiting and updating all other apps that match feature num
                If DebugTokens Then PrintLine(FileNum, "  *** Version Error ***")
                If DebugTokens Then PrintLine(FileNum, "  AppVerVal    = " & ToSTR(LicVersion))
                If DebugTokens Then PrintLine(FileNum, "  AppVerStr    = " & MyVersionString)
                If DebugTokens Then PrintLine(FileNum, "  AppVerRun    = " & ToSTR(OldVer))
                ' Keeps the stored version before AutoUpgradeKey can raise LicVersion. The module
                ' upgrades below receive this original value.
                RunVersion = LicVersion
                ' If the serial is on the product's upgrade table, AutoUpgradeKey writes the
                ' running version to the key and raises LicVersion. Otherwise LicVersion stays
                ' below OldVer and the key is reported as WrongVersion.
                AutoUpgradeKey(file:=HaspFile, FeatureNum:=FeatureNum, AppVerValue:=LicVersion, LocalKeyID:=MyKeySerial, FileNum:=FileNum)
                If LicVersion < OldVer Then
                    locHASPERROR = aftHASPErrorEnum.aftHASPErrorWrongVersion
                    OK = False
                Else
                    ' After a main-application upgrade, its modules are upgraded too. The
                    ' arguments are wrapped in parentheses, so each call gets a copy, and
                    ' RunVersion is not changed by them.
                    If FeatureNum = aftHASPProdNumFathom Then
                        If DebugTokens Then PrintLine(FileNum, "  Trying to Upgrade Modules")
                        AutoUpgradeKey(file:=HaspFile, FeatureNum:=aftHASPProdNumFthGSC, AppVerValue:=(RunVersion), LocalKeyID:=MyKeySerial, FileNum:=FileNum)
                        AutoUpgradeKey(file:=HaspFile, FeatureNum:=aftHASPProdNumFthXTS, AppVerValue:=(RunVersion), LocalKeyID:=MyKeySerial, FileNum:=FileNum)
                        ' Number 53 has an empty Case in AutoUpgradeKey, so this call searches no
                        ' table and writes nothing.
                        AutoUpgradeKey(file:=HaspFile, FeatureNum:=aftHASPProdNumFthSSL, AppVerValue:=(RunVersion), LocalKeyID:=MyKeySerial, FileNum:=FileNum)
                        AutoUpgradeKey(file:=HaspFile, FeatureNum:=aftHASPProdNumFthAPS, AppVerValue:=(RunVersion), LocalKeyID:=MyKeySerial, FileNum:=FileNum)
                        AutoUpgradeKey(file:=HaspFile, FeatureNum:=aftHASPProdNumFthANS, AppVerValue:=(RunVersion), LocalKeyID:=MyKeySerial, FileNum:=FileNum)
                    ElseIf FeatureNum = aftHASPProdNumArrow Then
                        If DebugTokens Then PrintLine(FileNum, "  Trying to Upgrade Modules")
                        AutoUpgradeKey(file:=HaspFile, FeatureNum:=aftHASPProdNumAroGSC, AppVerValue:=(RunVersion), LocalKeyID:=MyKeySerial, FileNum:=FileNum)
                        AutoUpgradeKey(file:=HaspFile, FeatureNum:=aftHASPProdNumAroAPS, AppVerValue:=(RunVersion), LocalKeyID:=MyKeySerial, FileNum:=FileNum)
                        AutoUpgradeKey(file:=HaspFile, FeatureNum:=aftHASPProdNumAroANS, AppVerValue:=(RunVersion), LocalKeyID:=MyKeySerial, FileNum:=FileNum)
                    ElseIf FeatureNum = aftHASPProdNumImpulse Then
                        If DebugTokens Then PrintLine(FileNum, "  Trying to Upgrade Modules")
                        ' Number 73 has no Case in AutoUpgradeKey, so this call searches no table
                        ' and writes nothing.
                        AutoUpgradeKey(file:=HaspFile, FeatureNum:=aftHASPProdNumImpSSL, AppVerValue:=(RunVersion), LocalKeyID:=MyKeySerial, FileNum:=FileNum)
                    End If
                End If
            End If
        End If

        ' checking to see if the key is activ
        If OK = True Then
            If DebugTokens Then PrintLine(FileNum, "  Getting encrypted information.")
            'get encryption for checking
            'The encryption code is based on the app name. The encryption is offset by 10 since encrypted info stasrs extends beyond the version starting at 0.
            EncryptStartLoc = ModStart + 10
            ' The expected profile is a three-letter tag plus three characters; see
            ' GetAppEncryptString.
            EncryptString = GetAppEncryptString(FeatureNum)

            ' Encrypts the expected profile on the key and compares it with the bytes stored at
            ' slot + 10. An empty EncryptError means they match.
            DecryptUSBKeyMemory(StartLoc:=EncryptStartLoc, EncryptString:=EncryptString, Key:=KeyApp, file:=HaspFile, ReturnString:=MyKeyProfile, ReturnError:=EncryptError)

            ' proceeds if there is no error wgen decrypting above
            If Not String.IsNullOrEmpty(EncryptError) Then
                ' Should verify higher version here and not below.
                If LicVersion > OldVer Then
                    ' reruns the check with an increased version just in case there are new codes for app numbers above Sig Fig 3
                    ' e.g. version 11.0 and higher
                    EncryptString = EncryptString.Substring(0, 3) & MyVersionString.Substring(MyVersionString.Length - 3, 3)
                    ' Tries again using the last three characters of the stored version string.
                    ' Example: tag "Aro" with MyVersionString "06130" gives "Aro130". This accepts
                    ' a key written for a newer version than the one running.
                    DecryptUSBKeyMemory(StartLoc:=EncryptStartLoc, EncryptString:=EncryptString, Key:=KeyApp, file:=HaspFile, ReturnString:=MyKeyProfile, ReturnError:=EncryptError)
                    If DebugTokens And String.IsNullOrEmpty(EncryptError) Then PrintLine(FileNum, "  Profile for higher version.")
                End If
            End If

            ' A profile that still fails after the possible retry is reported as InvalidEncrypt,
            ' and OK is set to False.
            If Not String.IsNullOrEmpty(EncryptError) Then
                If DebugTokens Then PrintLine(FileNum, "  Error - Encryption profile invalid.")
                If DebugTokens Then PrintLine(FileNum, "  ReturnError = " & EncryptError)
                locHASPERROR = aftHASPErrorEnum.aftHASPErrorInvalidEncrypt
                OK = False
            Else
                If DebugTokens Then PrintLine(FileNum, "  Encryption profile matches.")
            End If
        End If

        'get Session Info for max users
        ' 4/2011 need to add check here (using max sites)
        ' need to verify if attempted login matches this stofred key.
        ' do this on the slock screen
        If OK = True And CheckType = 0 And GetKeyInfo = True Then
            ' Stand-alone and time keys always report one user. Only network keys ask the key for
            ' maxlogins.
            If (KeyType = aftHASPKeyType.aftHASPKeyTypeMax) Or (KeyType = aftHASPKeyType.aftHASPKeyTypeTime) Then
                NumIndex = 1
                If DebugTokens Then PrintLine(FileNum, "  Max Users    = " & ToSTR(NumIndex) & "  (stand-alone)")
            Else
                ' SessionInfo XML holds the feature's maxlogins. -1 means the query failed, and 1
                ' means the node was missing.
                HaspData = CType(KeyApp.GetSessionInfo(KeyApp.SessionInfo), AKSHASP.HaspData)
                If HaspData.Status Or HaspData Is Nothing Then
                    NumIndex = -1 ' an error actually occurred
                    If DebugTokens Then PrintLine(FileNum, "  Error getting Max Users")
                Else

                    XMLDoc = New XmlDocument
                    XMLDoc.LoadXml(HaspData.String)

                    XMLNodeList = XMLDoc.SelectNodes("hasp_info/feature/maxlogins")
                    If (XMLNodeList Is Nothing) Or (XMLNodeList.Count = 0) Then
                        NumIndex = 1
                        If DebugTokens Then PrintLine(FileNum, "  Max Users    = " & ToSTR(NumIndex) & "  (error)")
                    Else
                        NumIndex = CInt(XMLNodeList.Item(0).InnerText)
                        If DebugTokens Then PrintLine(FileNum, "  Max Users    = " & ToSTR(NumIndex) & "  (network)")
                    End If

                    ' On keys with a legacy interface, sets the network idle time from
                    ' USBNetworkIdleTimeMin. Failure is only logged and does not change
                    ' locHASPERROR.
                    If KeyApp.HasLegacy = True Then
                        LegacyObjInfo = CType(KeyApp.GetLegacy, AKSHASP.HaspLegacy)
                        If LegacyObjInfo Is Nothing Then
                            If DebugTokens Then PrintLine(FileNum, "  Legacy Obj   = Failed")
                        Else
                            If LegacyObjInfo.IsLoggedIn = False Then
                                If DebugTokens Then PrintLine(FileNum, "  Legacy Obj   = Not Logged in")
                            Else
                                StatCode = LegacyObjInfo.SetIdleTime(CType(USBNetworkIdleTimeMin, Short))
                                If StatCode <> 0 Then
                                    If DebugTokens Then PrintLine(FileNum, "  Legacy Obj   = OK")
                                    If DebugTokens Then PrintLine(FileNum, "  Idletime Set = Failed")
                                Else
                                    If DebugTokens Then PrintLine(FileNum, "  Legacy Obj   = OK")
                                    If DebugTokens Then PrintLine(FileNum, "  Idletime Set = " & ToSTR(USBNetworkIdleTimeMin))
                                End If
                            End If
                        End If
                    Else
                        If DebugTokens Then PrintLine(FileNum, "  Legacy Obj   = False")
                    End If
                End If
            End If
        End If

        If OK = True And GetKeyInfo = True Then
            'check for a standalone key and return immediately if one is running
            If KeyType = aftHASPKeyType.aftHASPKeyTypeMax And CheckType = 0 And locHASPERROR = aftHASPErrorEnum.aftHASPErrorNone Then
                Select Case FeatureNum
                    Case aftHASPProdNumFathom, aftHASPProdNumArrow, aftHASPProdNumImpulse, aftHASPProdNumMercury, aftHASPProdNumTitan, aftHASPProdNumXStream
                        If IsPrevAppRunning() Then
                            ShowMessage("Another instance of " & AFTAppName & " is running. Only one can be run with a USB key.", 0, 48, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                            locHASPERROR = aftHASPErrorEnum.aftHASPErrorAlreadyRunning
                        End If
                    Case Else
                End Select
            End If

            ' Checks for error ID to run in lockfile
            If KeyType <> 0 And KeyType <> aftHASPKeyType.aftHASPKeyTypeTime And (CheckType = 0 Or CheckType = 2) And locHASPERROR = aftHASPErrorEnum.aftHASPErrorFeatureNotAvailable Then
                If DebugTokens Then PrintLine(FileNum, "  Checkin In Use Status")
                ' OutErr1 and OutErr2 are reused here for the feature string and the user count.
                ' This call uses haspApp, which is still set at this point.
                CheckForKeyInUse(FeatureNum:=FeatureNum, AppVersionString:=MyVersionString, AppFeatureString:=OutErr1, AppNumUsersString:=OutErr2, ErrFlag:=InUseError)
                'check if users is used or if a version number is suppossed to appear in the lock file.
                If InUseError = 0 Then
                    ' "0" comes back both for a user byte of 0 and for out-of-range values. In
                    ' both cases the key is not treated as in use.
                    If CommonNumbers.CInteger(OutErr2, False) = 0 Then ' out error 1 is the version number and out error 2 is the # of users (part of the lock file)
                        ' will never find a 0 # of users
                        If DebugTokens Then PrintLine(FileNum, "  No users found on the key")
                    Else
                        If CommonNumbers.CInteger(OutErr2, False) = 255 Then
                            'no license found on the key - 255 string on key
                            If DebugTokens Then PrintLine(FileNum, "  No license found on the key")
                        Else
                            ' Converts the version string read from the key. For product 10, any
                            ' version of 1 or more counts as in use; for others, a version within
                            ' 0.001 of the running version does.
                            LicVersion = CommonNumbers.CSingle(CommonNumbers.CDecimalRead(MyVersionString), False, False)
                            If FeatureNum = aftHASPProdNumChempakData Then
                                If LicVersion >= 1 Then
                                    locHASPERROR = aftHASPErrorEnum.aftHASPErrorInUse
                                End If
                            Else
                                If LicVersion >= GetAppVersion("") - 0.001 Then
                                    locHASPERROR = aftHASPErrorEnum.aftHASPErrorInUse
                                End If
                            End If

                            If DebugTokens Then PrintLine(FileNum, "  Num Users    = " & OutErr2)
                            If DebugTokens Then PrintLine(FileNum, "  Ver String   = " & MyVersionString)
                            If DebugTokens Then PrintLine(FileNum, "  Ver Value    = " & ToSTR(LicVersion))
                            If DebugTokens Then PrintLine(FileNum, "  FeatureError = " & ToSTR(CInt(locHASPERROR)))
                        End If
                    End If
                Else
                    If DebugTokens Then PrintLine(FileNum, "  In Use Error = " & ToSTR(InUseError))
                End If
            End If
        Else
            ' A failed check that never recorded a specific error is reported as a general reading
            ' error, so a False OK can never end up mapped as TokenFound.
            If OK = False Then
                If locHASPERROR = aftHASPErrorEnum.aftHASPErrorNone Then
                    locHASPERROR = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                End If
            End If
        End If


        'end of logining in to hasp key
        If locHASPERROR = aftHASPErrorEnum.aftHASPErrorNone And CheckType = 0 Then
            ' Successful CheckType 0 logins for these six numbers are kept in the module fields
            ' for CheckType 1 reuse and LogOutFromUSBKey. Successful logins for other numbers are
            ' not stored, and this routine does not log them out.
            Select Case FeatureNum
                Case aftHASPProdNumArrow
                    haspKeyProduct = KeyApp
                Case aftHASPProdNumAroGSC
                    haspKeyGSC = KeyApp
                Case aftHASPProdNumAroXTS
                    haspKeyXTS = KeyApp
                Case aftHASPProdNumAroAPS
                    haspKeyAPS = KeyApp
                Case aftHASPProdNumAroANS
                    haspKeyANS = KeyApp
                Case aftHASPProdNumChempakData
                    haspKeyChempakData = KeyApp
                Case 63

                Case 64

                Case Else
            End Select
        Else
            'logout if no features are enabled and skip checking information below
            If CheckType = 2 Then       ' GSC, XTS, SSL, APS login checks - to a Save As info
                ' CheckType 2 is a login test only, so every such call that gets this far logs
                ' out, whether it passed or not.
                StatCode = KeyApp.Logout
                If DebugTokens Then
                    If StatCode = 0 Then
                        PrintLine(FileNum, "Logout of feature OK")
                    Else
                        PrintLine(FileNum, "Logout of feature ERROR = " & ToSTR(StatCode))
                    End If
                End If
            Else
                ' A failed CheckType 0 login is logged out. CheckType 1 reuses a stored handle and
                ' leaves its session open.
                If CheckType = 0 Then
                    StatCode = KeyApp.Logout
                End If
            End If
        End If

        ' Only four errors get their own status. Every other error, including AlreadyRunning and
        ' KeyWiped, becomes NoToken.
        If locHASPERROR = aftHASPErrorEnum.aftHASPErrorNone Then
            CheckStatus = cccheckEnum.cccheckTokenFound
        ElseIf locHASPERROR = aftHASPErrorEnum.aftHASPErrorWrongVersion Then
            CheckStatus = cccheckEnum.cccheckWrongVersion
        ElseIf locHASPERROR = aftHASPErrorEnum.aftHASPErrorKeyIDMismatch Then
            CheckStatus = cccheckEnum.cccheckUSBKeyChanged
        ElseIf locHASPERROR = aftHASPErrorEnum.aftHASPErrorInUse Then
            CheckStatus = cccheckEnum.cccheckExceededUsers

            ReturnMessage = "A USB key could be found but all licenses may be in use. Please try again later."

        Else
            'no features enabled.
            CheckStatus = cccheckEnum.cccheckNoToken

        End If

        ' The raw error number is returned as well, so callers and ShowUSBKeyDiag can tell apart
        ' causes that share the NoToken status.
        USBKeyErrorCode = CInt(locHASPERROR)

        If DebugTokens Then
            PrintLine(FileNum, "  OKToProceed  = " & ToSTR(OK))
            PrintLine(FileNum, "  FeatureError = " & ToSTR(CInt(locHASPERROR)))
            PrintLine(FileNum, "  Returning CheckStatus = " & ToSTR(CInt(CheckStatus)))
            FileClose(FileNum)
        End If

        ' Only a successful CheckType 0 call returns a fresh user count and serial. Every other
        ' case returns the previously stored serial, or 0 if none was stored.
        If CheckType = 0 And CheckStatus = cccheckEnum.cccheckTokenFound Then
            NumNetUsers = NumIndex
            ProdSerialNum = MyKeySerial
        Else
            ProdSerialNum = KeyNum
        End If

        ' Clearing haspApp here means CheckForKeyInUse cannot be used again until LogIntoUSBKey or
        ' ShowUSBKeyDiag sets it.
        KeyApp = Nothing
        HaspFile = Nothing
        HaspData = Nothing
        XMLDoc = Nothing
        haspApp = Nothing

        Exit Sub

    End Sub

    ''' <summary>
    ''' Builds the profile text that DecryptUSBKeyMemory expects: a three-letter tag for the product
    ''' number followed by three characters. Product 10 uses "010" for the three characters; every
    ''' other number takes characters 3 to 5 of AppVersion.
    ''' </summary>
    Private Function GetAppEncryptString(ByRef AppNum As aftHASPProdNumEnum) As String

        Dim TempString1 As String
        Dim TempString2 As String

        ' this uses the number strings above for the ANN number and replaces them with the Encryptstring values
        ' the values below may be any three capital letters in alphabetical order, the app numbers are used
        ' currently so cracking the code is not too easy
        Select Case AppNum
            Case aftHASPProdNumFathom
                TempString1 = "Fth"
            Case aftHASPProdNumFthCST
                TempString1 = "FCS"
            Case aftHASPProdNumFthGSC
                TempString1 = "FGS"
            Case aftHASPProdNumFthXTS
                TempString1 = "FXT"
            Case aftHASPProdNumFthSSL
                TempString1 = "FSS"
            Case aftHASPProdNumFthNSL
                TempString1 = "FNS"
            Case aftHASPProdNumFthAPS
                TempString1 = "FAP"
            Case aftHASPProdNumFthANS
                TempString1 = "FAN"
            Case aftHASPProdNumArrow
                TempString1 = "Aro"
            Case aftHASPProdNumAroCST
                TempString1 = "ACS"
            Case aftHASPProdNumAroGSC
                TempString1 = "AGS"
            Case aftHASPProdNumAroXTS
                TempString1 = "AXT"
            Case aftHASPProdNumAroAPS
                TempString1 = "AAP"
            Case aftHASPProdNumAroANS
                TempString1 = "AAN"
            Case aftHASPProdNumImpulse
                TempString1 = "Imp"
            Case aftHASPProdNumImpSSL
                TempString1 = "ISS"
            Case aftHASPProdNumImpPFA
                TempString1 = "IPF"
            Case aftHASPProdNumXStream 'focus
                TempString1 = "Xtr"
            Case aftHASPProdNumXtrPFA
                TempString1 = "XPF"
            Case aftHASPProdNumMercury 'focus
                TempString1 = "Mrc"
            Case aftHASPProdNumTitan
                TempString1 = "Ttn"
            Case aftHASPProdNumChempakData
                TempString1 = "Cpk"
            Case aftHASPProdNumCPViewer
                TempString1 = "Cpv"
            Case aftHASPProdNumCPAddin
                TempString1 = "Cpa"
            Case aftHASPProdNumSteamCalc
                TempString1 = "Stm"
            Case aftHASPProdNumEUS
                TempString1 = "EUS"
            Case aftHASPProdNumFathomStudent

            Case 3
            Case 4
            Case 5
            Case 14
            Case 15
            Case 17
            Case 18
            Case 19
            Case 57
            Case 58
            Case 59
            Case 63
            Case 64
            Case 67
            Case 68
            Case 69
            Case 70
            Case 71
            Case 72
        End Select

        ' Substring(2, 3) needs AppVersion to be at least five characters long; a shorter value
        ' throws.
        If AppNum = aftHASPProdNumChempakData Then
            TempString2 = "010"
        Else
            TempString2 = AppVersion.Substring(2, 3)
        End If

        Return TempString1 & TempString2

    End Function

    ''' <summary>
    ''' Returns the display name used in the debug log. Numbers with an empty Case or no Case return
    ''' Nothing.
    ''' </summary>
    Friend Function GetNameFromApp(ByRef AppNum As aftHASPProdNumEnum) As String

        Select Case AppNum
            Case aftHASPProdNumFathom
                GetNameFromApp = "Fathom"
            Case aftHASPProdNumFthCST
                GetNameFromApp = "Fathom CST"
            Case aftHASPProdNumFthGSC
                GetNameFromApp = "Fathom GSC"
            Case aftHASPProdNumFthXTS
                GetNameFromApp = "Fathom XTS"
            Case aftHASPProdNumFthSSL
                GetNameFromApp = "Fathom SSL"
            Case aftHASPProdNumFthNSL
                GetNameFromApp = "Fathom NSL"
            Case aftHASPProdNumFthAPS
                GetNameFromApp = "Fathom APS"
            Case aftHASPProdNumFthANS
                GetNameFromApp = "Fathom ANS"
            Case aftHASPProdNumArrow
                GetNameFromApp = "Arrow"
            Case aftHASPProdNumAroCST
                GetNameFromApp = "Arrow CST"
            Case aftHASPProdNumAroGSC
                GetNameFromApp = "Arrow GSC"
            Case aftHASPProdNumAroXTS
                GetNameFromApp = "Arrow XTS"
            Case aftHASPProdNumAroAPS
                GetNameFromApp = "Arrow APS"
            Case aftHASPProdNumAroANS
                GetNameFromApp = "Arrow ANS"
            Case aftHASPProdNumImpulse
                GetNameFromApp = "Impulse"
            Case aftHASPProdNumImpSSL
                GetNameFromApp = "Impulse SSL"
            Case aftHASPProdNumImpPFA
                GetNameFromApp = "Impulse PFA"
            Case aftHASPProdNumXStream
                GetNameFromApp = "xStream"
            Case aftHASPProdNumXtrPFA
                GetNameFromApp = "xStream PFA"
            Case aftHASPProdNumMercury
                GetNameFromApp = "Mercury"
            Case aftHASPProdNumTitan
                GetNameFromApp = "Titan"
            Case aftHASPProdNumChempakData
                GetNameFromApp = "Chempak Data"
            Case aftHASPProdNumCPViewer
                GetNameFromApp = "Chempak Viewer"
            Case aftHASPProdNumCPAddin
                GetNameFromApp = "Chempak Add-in"
            Case aftHASPProdNumSteamCalc
                GetNameFromApp = "SteamCalc"
            Case aftHASPProdNumEUS
                GetNameFromApp = "EUS"
            Case aftHASPProdNumFathomStudent

            Case 3
            Case 4
            Case 5
            Case 14
            Case 15
            Case 17
            Case 18
            Case 19
            Case 57
            Case 58
            Case 59
            Case 63
            Case 64
            Case 67
            Case 68
            Case 69
            Case 70
            Case 71
            Case 72
        End Select

    End Function
    ''' <summary>
    ''' Confirms the key's encrypted profile. It builds a 16-byte buffer from EncryptString, has the
    ''' key encrypt it, and compares the first EncryptStrLen bytes with the main-memory bytes from
    ''' StartLoc. It then decrypts the buffer back. An empty ReturnError means every compared byte
    ''' matched.
    ''' </summary>
    Private Sub DecryptUSBKeyMemory(ByRef StartLoc As Integer, ByRef EncryptString As String, ByRef Key As Hasp, ByRef file As HaspFile, ByRef ReturnString As String, ByRef ReturnError As String)
        Dim DataArray As HaspCollection
        Dim EncryptStrLen As Integer
        Dim HasApp As AKSHASP.HaspApplication
        Dim PARdata As AKSHASP.HaspData
        Dim ByteNum As Integer
        Dim KeyError As Integer
        Dim n As Integer

        ReturnError = ""
        ReturnString = ""

        'this is the encrypted info string the key is encrypted with
        EncryptStrLen = If(String.IsNullOrEmpty(EncryptString), 0, EncryptString.Length)

        ' gets a place to store encrypted info
        HasApp = New AKSHASP.HaspApplication
        ' The collection comes from a separate application object, so this routine does not depend
        ' on the module's haspApp field.
        DataArray = CType(HasApp.Collection, AKSHASP.HaspCollection)

        If DataArray Is Nothing Then
            ReturnError = "Failed to get HaspCollection object"
            Exit Sub
        Else
            With DataArray
                .Clear()
                ' gt the values of the encyrption string, loop until the last letter is processed
                For n = 0 To EncryptStrLen - 1
                    ' Each character is stored as its single ASCII byte. Characters outside ASCII
                    ' cannot keep their value this way.
                    .Add(System.Text.Encoding.ASCII.GetBytes(EncryptString.Substring(n, 1))(0))
                Next n
            End With

            ' if the string is less than 17 characters then the for loop needs to start
            ' from the encryption string number and keep going to 16
            ' add spaces after the encryption string numbers if it is less than 16
            If DataArray.Count < 16 Then
                ' Pads with spaces to 16 bytes before encryption. Example: "Aro130" (6 characters)
                ' gets 10 spaces. A longer string is not cut down.
                For n = DataArray.Count + 1 To 16
                    DataArray.Add(System.Text.Encoding.ASCII.GetBytes(" ")(0))
                Next
            End If
        End If


        ' encrypt and decrypt the info, OKtoProceed if no error occurs
        KeyError = Key.Encrypt(DataArray)
        ' Encrypt works on the collection itself, so the loop below compares the encrypted bytes
        ' with what is stored on the key.
        If KeyError <> 0 Then
            ReturnError = "Error encrypting key information: " & StatusCode(KeyError)
            Exit Sub
        End If

        '
        ' Compares original non-encrypted memory key data to encrypted data  (from above)
        ' to see if they match. If they do they we return good to proceed
        ' Write the encrypt string into the key and check if it was written correctly
        ' The match/non-match is checked below at the end of compare string
        For n = 0 To EncryptStrLen - 1
            'the values are stored in a sector before the USB_vendorData_ML_Start values
            file.FilePos = (StartLoc + n) * file.TypeSize(17)
            ' Only the first EncryptStrLen bytes are compared, not the padding. For slot 16 and a
            ' six-character profile, these are bytes 26 to 31. The first mismatch or read error
            ' stops the routine.
            PARdata = CType(file.ReadByte, AKSHASP.HaspData)
            If PARdata.Status <> 0 Then
                ReturnError = "Error getting byte #" & ToSTR(n) & ": " & StatusCode(PARdata.Status)
                Exit Sub
            Else
                'compares the USB key info ( file.readbyte) to the encrypted app profile data set (datacollection)
                If DataArray.Item(n) <> PARdata.Byte Then
                    ReturnError = "Key string fails to match @ pos " & ToSTR(n)
                    Exit Sub
                End If
            End If
        Next n

        ' Decrypts the collection back, so ReturnString is rebuilt from its first EncryptStrLen
        ' bytes.
        KeyError = Key.Decrypt(DataArray)
        If KeyError <> 0 Then
            ReturnError = "Error decrypting key information: " & StatusCode(KeyError)
            Exit Sub
        End If

        ReturnString = ""
        For n = 0 To EncryptStrLen - 1
            ReturnString = ReturnString & Convert.ToChar(DataArray.Item(n))
        Next n

        HasApp = Nothing
        DataArray = Nothing
        PARdata = Nothing

    End Sub

    ''' <summary>
    ''' Maps a product number to the start of its slot in main memory. The slot's bytes 0 to 2 hold
    ''' the version characters and bytes 10 to 15 hold the code bytes. Slots are 16 bytes apart
    ''' within each group, for example 816, 832 and 848.
    ''' </summary>
    Private Function GetMemoryOffsetFromApp(ByRef AppNum As aftHASPProdNumEnum) As Integer
        Select Case AppNum
            Case aftHASPProdNumFathom
                Return 16
            Case aftHASPProdNumFthCST
                Return 800
            Case aftHASPProdNumFthGSC
                Return 816
            Case aftHASPProdNumFthXTS
                Return 832
            Case aftHASPProdNumFthSSL
                Return 848
            Case aftHASPProdNumFthNSL
                Return 864
            Case aftHASPProdNumFthAPS
                Return 880
            Case aftHASPProdNumFthANS
                Return 896
            Case aftHASPProdNumArrow
                Return 96
            Case aftHASPProdNumAroCST
                Return 960
            Case aftHASPProdNumAroGSC
                Return 976
            Case aftHASPProdNumAroXTS
                Return 992
            Case aftHASPProdNumAroAPS
                Return 1040
            Case aftHASPProdNumAroANS
                Return 1056
            Case aftHASPProdNumImpulse
                Return 144
            Case aftHASPProdNumImpSSL    ' updated
                Return 1168
            Case aftHASPProdNumImpPFA
                Return 1184
            Case aftHASPProdNumXStream  ' added
                Return 320
            Case aftHASPProdNumXtrPFA
                Return 640
            Case aftHASPProdNumMercury
                Return 176
            Case aftHASPProdNumTitan
                Return 256
            Case aftHASPProdNumChempakData
                Return 160
            Case aftHASPProdNumCPViewer
                Return 192
            Case aftHASPProdNumCPAddin
                Return 208
            Case aftHASPProdNumSteamCalc
                Return 128
            Case aftHASPProdNumEUS
                Return 112
            Case aftHASPProdNumFathomStudent

            Case 3
            Case 4
            Case 5
            Case 14
            Case 15
            Case 17
            Case 18
            Case 19
            Case 57
            Case 58
            Case 59
            Case 63
            Case 64
            Case 67
            Case 68
            Case 69
            Case 70
            Case 71
            Case 72
        End Select

        ' Zero is returned for every number without a slot. LogIntoUSBKey treats it as a reading
        ' error.
        Return 0

    End Function
    ''' <summary>
    ''' Returns True when CheckKeyID appears in a table of encrypted pairs, using the same
    ''' decrypt-and-CRC check as the upgrade tables. Unlike those, this loop has no Try, so an
    ''' exception leaves the function.
    ''' </summary>
    Private Function InvalidKeyList(ByRef CheckKeyID As Integer) As Boolean
        InvalidKeyList = False

        'redim preserve so it will add to the array
        Dim ArrSize As Integer = 0
        Dim n As Integer

        ArrSize = 71

        ' Indices 0 to 71 exist. Index 0 is unused, and every index from 1 to 71 must be filled
        ' because the loop reads each one until a match or "LASTKEY".
        Dim PointerName(ArrSize) As String
        Dim PointerVal(ArrSize) As String
        Dim TempStr As String
        Dim CheckCodeVal As Integer
        Dim CheckCodeVerVal As Integer
        Dim MyCheckCRC As Integer

        ' this is for wiped or expired keys (not set to zero for active status)
        ' generated from a usb key number by doing a string search in the cryoto software library.
        ' the active 5-digit code will be a string search result from the serial number as shown below.
        ' hard coding the active code can also be done.
        PointerName(1) = "F464D9473825 27BF5"
        PointerName(2) = "9186F97AEC73F564DE"
        PointerName(3) = "62DD4B2C191F A73ED77"
        PointerName(4) = "F06CDA473E21 C71E040"
        PointerName(5) = "FC60D15DD452DB5FD75B"
        PointerName(6) = "B1ACA48A86E979FE75FB"
        PointerName(7) = "3A251E 572FC76E45EC1"
        PointerName(8) = "7AE251D3422D 777E876"
        PointerName(9) = "C1BDB4BDB5BDACAA9A9B"
        PointerName(10) = "8AF26DF46FF370E75BD8"
        PointerName(11) = "10 C 76ADD45272E21 D"
        PointerName(12) = "35261D1A171815 07CF9"
        PointerName(13) = "302D1A1D11131D1F1212"
        PointerName(14) = "7BE051DD54DE4CCB472E"
        PointerName(15) = "342924 F 162CE463C25"
        PointerName(16) = "42382E3737392917 869"
        PointerName(17) = "2417 D68DB412319 968"
        PointerName(18) = "7BFE74F16EF670EE63CE"
        PointerName(19) = "4ECD442011131F18 817"
        PointerName(20) = "40382F3223 E1B 070F0"
        PointerName(21) = "6CEC67CE4420 B73E64D"
        PointerName(22) = "2314 062DD402A13 E15"
        PointerName(23) = "D741363E333E2E2B1B1C"
        PointerName(24) = "1A1F1014 A1510 C 060"
        PointerName(25) = "A9AEA181F171F169DC44"
        PointerName(26) = "DE58CA55C2A786F662C3"
        PointerName(27) = "AEA89886F87BE96FE64F"
        PointerName(28) = "A19788E965CBA2958D93"
        PointerName(29) = "9E988AEA66CD5DD84E28"
        PointerName(30) = "B4A29C82FD67C1B7AB8A"
        PointerName(31) = "73E256DD55D05ED94B2A"
        PointerName(32) = "C4B3A689FD65C2B9AEB7"
        PointerName(33) = "75E050D04DD053CBB9A6"
        PointerName(34) = "D75FD055CE52DD5BC9AC"
        PointerName(35) = "E252CE56C9AFB9A49D9A"
        PointerName(36) = "6DD044211F 068D342241B"
        PointerName(37) = "302F1A18 A6EF97CE949C5"
        PointerName(38) = "E854C0A59A87E05CC9AAA4"
        PointerName(39) = "D7473C3A373E37291918 E"
        PointerName(40) = "2A15 262D150D0443D2112"
        PointerName(41) = "0B72E1403438302C191D17"
        PointerName(42) = "A49B88E95DC1A39589E858"
        PointerName(43) = "AD9087E85BDE413D2B372A"
        PointerName(44) = "39241214 E141F16 A6BE4"
        PointerName(45) = "63DA4BD54CD153C7BEA49E"
        PointerName(46) = "B2ADA58AFD61CF4AC6ACA7"
        PointerName(47) = "D14DC5A99C989287FB63DE"
        PointerName(48) = "948BFA78ED4B2612 360D3"
        PointerName(49) = "72ED67CC452E3C3A2E3025"
        PointerName(50) = "77E65EC5B9BEAB9181EE66"
        PointerName(51) = "B0AFA68AFB64C0BEB4B1A2"
        PointerName(52) = "D14DC4ABA38D9A81F27FF1"
        PointerName(53) = "CE4EC6A99C80EA55C0A29C"
        PointerName(54) = "1F1E1111 16FFF78E976ED"
        PointerName(55) = "1E 172FD75FE76E85BC4B1"
        PointerName(56) = "F864DE58CEAB87F76BCAB9"
        PointerName(57) = "3F3E30362F333D3B353120"
        PointerName(58) = "DA423C392C313F3F30312F"
        PointerName(59) = "7AE558DC49D45CDE56D948"
        PointerName(60) = "0877EA75EA48201A141D12"
        PointerName(61) = "342B26 978E443322C342E"
        PointerName(62) = "1B 27FEF65CF5ADC53DC54"
        PointerName(63) = "82FD73FB68CF5EDF54D043"
        PointerName(64) = "2B12 E68DC412C2A19 77F"
        PointerName(65) = "0B72EE71E54ADB5BC954CE"
        PointerName(66) = "3D201C 273F17DFE76FE70"
        PointerName(67) = "45392C3720 762D44DD145"
        PointerName(68) = "D3483D251F 56FED67C8BC"
        PointerName(69) = "67D74C291A1E17 076FD69"
        PointerName(70) = "C7B7ADB7AB889984FC64D2"
        PointerName(71) = "1D272DD76BE37087"


        PointerVal(1) = "1274C497AFBB83D1411A3F"
        PointerVal(2) = "54CA92A7B083D760D863FB57"
        PointerVal(3) = "332D 853EC7AC59786D6"
        PointerVal(4) = "AE94A3B58DA2B883FC5CFF"
        PointerVal(5) = "52C893A4B18DAD8C8BD269"
        PointerVal(6) = "DB421A3C172F C2D2E E2D 1"
        PointerVal(7) = "6EEB4BEF4FE279DF5BF8"
        PointerVal(8) = "EE68F0441D34 B2C142E"
        PointerVal(9) = "433B 754EB401B39203F18"
        PointerVal(10) = "FE7CDC7FDF7DDB62DE66"
        PointerVal(11) = "4539 35DF64F102A142438 9"
        PointerVal(12) = "7BE37FDA69C693AEAE8FAB"
        PointerVal(13) = "4830 154E37DC09C9FB1"
        PointerVal(14) = "3D253C1C35 156EB56E773"
        PointerVal(15) = "37203C1C293F18241C39"
        PointerVal(16) = "B8AE8BAE85D165F36CCA90"
        PointerVal(17) = "938FAE8AD968CF65D561FC"
        PointerVal(18) = "A391AD8ADB75C96CE872"
        PointerVal(19) = "1B 351EF451D3F1F13203C"
        PointerVal(20) = "1F1D38 35EF3441B1925"
        PointerVal(21) = "86FC58E37AD560F461F348"
        PointerVal(22) = "7BE577C492A6B188F24F"
        PointerVal(23) = "DC41102E 45CFB403F1823"
        PointerVal(24) = "5FC791A6BA96A3B1A1B38DA4"
        PointerVal(25) = "2E102036 D5AFC5BC090AD"
        PointerVal(26) = "097DC66EC19DB986F54116"
        PointerVal(27) = "E65FF1471834 553C19AA0"
        PointerVal(28) = "18 554E87AD764FB7BDA"
        PointerVal(29) = "50CC6CCD61F249ED69F4"
        PointerVal(30) = "4733 C52E47ADF7BE471CC"
        PointerVal(31) = "433E1B3F1F34 953C29C"
        PointerVal(32) = "A284DC60F44DE971E372C99A"
        PointerVal(33) = "92F44EEA7AD465F463FF"
        PointerVal(34) = "D04915223E1724362631 D"
        PointerVal(35) = "16 C54E471CD6DCF4AEB4A"
        PointerVal(36) = "7AEC77C29DB289D1411F3817"
        PointerVal(37) = "1B 35DFD53E174C1B883D461"
        PointerVal(38) = "1274CC93AE87D862DD7FD86D"
        PointerVal(39) = "B7AF8CABB994A88DF64510"
        PointerVal(40) = "9E80D861F0421A3D3B1A3E14"
        PointerVal(41) = "8CF24C122430 B52C292AB85"
        PointerVal(42) = "352D D2D3A A50EC6EF747"
        PointerVal(43) = "AB96A6B48ADB7EDA5FFD"
        PointerVal(44) = "483E1F3A1429 D292935"
        PointerVal(45) = "50C993AD84D367F562FC5E"
        PointerVal(46) = "DD401C2230 C2B F E2D E"
        PointerVal(47) = "231F3F162A3A1C231838 7"
        PointerVal(48) = "D7401F2133 15EFF7EDF"
        PointerVal(49) = "F568F741142D D52CC6B"
        PointerVal(50) = "362830 D27 454E951EA72C3"
        PointerVal(51) = "E75EF9451E36 05BDF7DDB68"
        PointerVal(52) = "B096A5B282D16BCC4AEA"
        PointerVal(53) = "5234 F51E17EDA79FA45182F"
        PointerVal(54) = "5AC79EBF88DE7AC2BF98A5"
        PointerVal(55) = "56CC97BE92A2B883F7441A"
        PointerVal(56) = "D449122B 45CFC59DA7AC5"
        PointerVal(57) = "5ACC94AABC8BAF8B89D764F1"
        PointerVal(58) = "9A85D563F24816241322"
        PointerVal(59) = "4930 852E37CC2948DD462"
        PointerVal(60) = "14 A2B32 F2630 971CA6E"
        PointerVal(61) = "1D 55EF856E876CBB681DB"
        PointerVal(62) = "26102A C2531 C2E2A35"
        PointerVal(63) = "51CC94AAB88FAAB6A0BE"
        PointerVal(64) = "9E80D863FE57E17FE47FC192"
        PointerVal(65) = "F460FA43142833 B70C9"
        PointerVal(66) = "CCB681DB6AC798A19AA5B6"
        PointerVal(67) = "16 657E779CD91AEABB5"
        PointerVal(68) = "E059E573CD65F6403B1B3D"
        PointerVal(69) = "1B 35DFA53E177CAB780DE77"
        PointerVal(70) = "F162F144122C C51CC68"
        PointerVal(71) = "1A 55CFE55EF4717 5"

        ' Stops at "LASTKEY" or at the first entry whose CRC agrees and whose number equals
        ' CheckKeyID. Otherwise the result stays False.
        For n = 1 To ArrSize
            TempStr = Encryption.Crypt("D", Encryption.GetKey(1), PointerName(n))
            If TempStr = "LASTKEY" Then
                Exit For
            End If
            ' if code is empty, get KEY ID PAIR and skip
            ' - first six digits as one sequence and last 12 as next sequence
            CheckCodeVal = CInt(CommonNumbers.CLong(TempStr, False))

            MyCheckCRC = CommonNumbers.GetCRCValue(TempStr)
            TempStr = Encryption.Crypt("D", Encryption.GetKey(2), PointerVal(n))
            CheckCodeVerVal = CInt(CommonNumbers.CLong(TempStr, False))
            If MyCheckCRC = CheckCodeVerVal Then
                If CheckCodeVal = CheckKeyID Then
                    InvalidKeyList = True
                    ' Exit loop since code was found
                    Exit For
                End If
            End If
        Next n

    End Function

    ''' <summary>
    ''' Logs out each stored module handle that is set, and logs the result when DebugTokens is on.
    ''' The fields are not set to Nothing, so the same handles stay referenced afterwards.
    ''' </summary>
    Friend Sub LogOutFromUSBKey()

        'added logout section to keep from having problems logging in.
        Dim KeyError As Integer
        Dim FileNum As Integer

        If DebugTokens Then
            FileNum = FreeFile()
            FileOpen(FileNum, BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(FileNum, "===== Loging Out of the USB Key =====")
        End If

        ' Each handle is checked before Logout, so a group that never had a successful CheckType 0
        ' login is skipped.
        If haspKeyProduct Is Nothing = False Then
            KeyError = haspKeyProduct.Logout()
            If DebugTokens Then
                If KeyError = 0 Then
                    PrintLine(FileNum, "Logout of application OK")
                Else
                    PrintLine(FileNum, "Logout of application ERROR = " & ToSTR(KeyError))
                End If
            End If
        End If

        If haspKeyGSC Is Nothing = False Then
            KeyError = haspKeyGSC.Logout()
            If DebugTokens Then
                If KeyError = 0 Then
                    PrintLine(FileNum, "Logout of GSC module OK")
                Else
                    PrintLine(FileNum, "Logout of GSC module ERROR = " & ToSTR(KeyError))
                End If
            End If
        End If

        If haspKeyXTS Is Nothing = False Then
            KeyError = haspKeyXTS.Logout()
            If DebugTokens Then
                If KeyError = 0 Then
                    PrintLine(FileNum, "Logout of XTS module OK")
                Else
                    PrintLine(FileNum, "Logout of XTS module ERROR = " & ToSTR(KeyError))
                End If
            End If
        End If

        If haspKeySSL Is Nothing = False Then
            KeyError = haspKeySSL.Logout()
            If DebugTokens Then
                If KeyError = 0 Then
                    PrintLine(FileNum, "Logout of SSL module OK")
                Else
                    PrintLine(FileNum, "Logout of SSL module ERROR = " & ToSTR(KeyError))
                End If
            End If
        End If

        If haspKeyPFA Is Nothing = False Then
            KeyError = haspKeyPFA.Logout()
            If DebugTokens Then
                If KeyError = 0 Then
                    PrintLine(FileNum, "Logout of PFA module OK")
                Else
                    PrintLine(FileNum, "Logout of PFA module ERROR = " & ToSTR(KeyError))
                End If
            End If
        End If

        If haspKeyAPS Is Nothing = False Then
            KeyError = haspKeyAPS.Logout()
            If DebugTokens Then
                If KeyError = 0 Then
                    PrintLine(FileNum, "Logout of APS module OK")
                Else
                    PrintLine(FileNum, "Logout of APS module ERROR = " & ToSTR(KeyError))
                End If
            End If
        End If

        If haspKeyANS Is Nothing = False Then
            KeyError = haspKeyANS.Logout()
            If DebugTokens Then
                If KeyError = 0 Then
                    PrintLine(FileNum, "Logout of ANS module OK")
                Else
                    PrintLine(FileNum, "Logout of ANS module ERROR = " & ToSTR(KeyError))
                End If
            End If

        End If

        If haspKeyChempakData Is Nothing = False Then
            KeyError = haspKeyChempakData.Logout()
            If DebugTokens Then
                If KeyError = 0 Then
                    PrintLine(FileNum, "Logout of Chempak Data OK")
                Else
                    PrintLine(FileNum, "Logout of Chempak Data ERROR = " & ToSTR(KeyError))
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' does various hardware key checks and provides detailed feedback to the user as to the status in the License Check window
    ''' </summary>
    ''' <param name="FeatureNum">pass the aftHASPProdNumEnum value that corresponds to this app</param>
    ''' <param name="USBKeyType">The type of hardware key we are checking (this allows us to exclude network-specific checks for non-network keys)</param>
    ''' <remarks></remarks>
    Friend Sub ShowUSBKeyDiag(ByRef FeatureNum As aftHASPProdNumEnum, ByRef USBKeyType As aftHASPKeyType)
        ' Runs its own chain of checks on the default feature and collects a line for each step in
        ' DiagInfo. The last error found decides the headline message. It also reads nethasp.ini
        ' for server settings, then shows everything in General_Info_Form.
        Dim KeyApp As AKSHASP.Hasp
        Dim HaspData As AKSHASP.HaspData
        Dim HaspFile As AKSHASP.HaspFile
        Dim XMLDoc As XmlDocument
        Dim XMLNodeList As XmlNodeList
        Dim DiagInfo As String
        Dim FileNum As Integer
        Dim ModStart As Integer
        Dim CurrentVer As Integer
        Dim VerInfo As String
        Dim LicInfo As String
        Dim NumUsers As String
        Dim strLockFileLocation As String
        Dim strReturn As New System.Text.StringBuilder(128)
        Dim iRtn As Integer
        Dim bHaveINI As Boolean
        Dim NetStatus As Integer
        Dim OK As Boolean
        Dim USBError As aftHASPErrorEnum
        Dim StatCode As Integer
        Dim MyVersionString As String
        Dim OutErr1 As String
        Dim OutErr2 As String
        Dim InUseError As Integer
        Dim varLength As Integer
        Dim NumIndex As Integer

        DiagInfo = ""
        OK = True
        USBError = aftHASPErrorEnum.aftHASPErrorNone

        ' Shows a wait cursor during the key and file checks, and restores the default before the
        ' form opens.
        Cursor.Current = Cursors.WaitCursor

        If DebugTokens Then
            FileNum = FreeFile()
            FileOpen(FileNum, BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(FileNum, "===== USB Key Diagnostic Checks =====")
        End If

        ' Sets the module's application object, which CheckForKeyInUse needs further down.
        haspApp = New HaspApplication

        'get software info
        DiagInfo = GetAppVersionString(0)

        DiagInfo = DiagInfo & vbCrLf & "License Number: " & AppLicenseNum & vbCrLf

        If OK = True Then
            ' Looks for the interop assembly next to the application, and stops the key checks
            ' early if it is missing.
            If CommonFiles.FileExists(BuildFilePath("Interop.AKSHASP.dll", 1, 0)) = False Then
                DiagInfo = DiagInfo & vbCrLf & "Could not find the file: Interop.AKSHASP.dll"
                USBError = aftHASPErrorEnum.aftHASPErrorNoInteropDLL
                OK = False
            End If
        End If

        ' SetKey to default feature
        If OK = True Then
            ' Uses the key's default feature rather than the product number, so this checks that a
            ' key is present, not that the product is licensed.
            KeyApp = CType(haspApp.Hasp(haspApp.ProgNumDefaultFeature), AKSHASP.Hasp)
            'test for connected key
            If KeyApp Is Nothing Then
                DiagInfo = DiagInfo & vbCrLf & "There was an error setting the key object."
                USBError = aftHASPErrorEnum.aftHASPErrorCannotFindKey
                OK = False
            Else
                DiagInfo = DiagInfo & vbCrLf & "Successfully set the key object."
            End If
        End If

        ' Get the data from the dog
        ' Try to login to the key
        If OK = True Then
            ' A nonzero login status is reported as LoginFailed, which shows the same "could not
            ' find" headline as CannotFindKey.
            StatCode = KeyApp.Login(vendorCode)
            If StatCode Then
                ' No dog found so there all licenses in use is returned.
                DiagInfo = DiagInfo & vbCrLf & "There was an error logging into the key: " & StatusCode(StatCode)
                USBError = aftHASPErrorEnum.aftHASPErrorLoginFailed
                OK = False
            Else
                DiagInfo = DiagInfo & vbCrLf & "Successfully logged into the key."
            End If

        End If

        'get key information
        If OK = True Then
            ' Same KeyInfo request as LogIntoUSBKey, here used to show the serial.
            HaspData = CType(KeyApp.GetSessionInfo(KeyApp.KeyInfo), AKSHASP.HaspData)
            If HaspData.Status Or HaspData Is Nothing Then
                DiagInfo = DiagInfo & vbCrLf & "Error getting the key information: " & StatusCode(HaspData.Status)
                USBError = aftHASPErrorEnum.aftHASPErrorCannotGetKeyInfo
                OK = False
            Else
                DiagInfo = DiagInfo & vbCrLf & "Successfully obtained key information."
            End If
        End If
        'if key information is read into a XML string then parse and find the keyID
        If OK = True Then
            DiagInfo = DiagInfo & vbCrLf & "Parsing the key information."
            XMLDoc = New XmlDocument
            XMLDoc.LoadXml(HaspData.String)
            ' Checks whether the document object exists after LoadXml.
            If XMLDoc Is Nothing Then
                DiagInfo = DiagInfo & vbCrLf & "XML document is empty."
                USBError = aftHASPErrorEnum.aftHASPErrorCannotParseXMLData
                OK = False
            End If
        End If

        If OK = True Then
            DiagInfo = DiagInfo & vbCrLf & "Getting the key ID."
            XMLNodeList = XMLDoc.SelectNodes("hasp_info/keyspec/hasp/haspid")
            ' A missing haspid only sets OK to False. USBError keeps its value, so the headline
            ' falls to the general message unless something later sets it.
            If (XMLNodeList Is Nothing Or XMLNodeList.Count = 0) Then
                DiagInfo = DiagInfo & vbCrLf & "Retry getting the key ID."
                OK = False
            Else
                DiagInfo = DiagInfo & vbCrLf & "Key ID = " & XMLNodeList.Item(0).InnerText
            End If
        End If

        ' get  and verify main sector main key offsets
        If OK = True Then
            ' Main memory is opened so the data version (byte 0) and status (byte 2) can be shown.
            HaspFile = CType(KeyApp.GetFile(65520), AKSHASP.HaspFile)
            If HaspFile.IsLoggedIn = False Then
                DiagInfo = DiagInfo & vbCrLf & "There was an error finding the main memory."
                USBError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                OK = False
            End If
        End If

        ' get the data version number used to allow diff versions of the app to run on the same key
        If OK = True Then
            ModStart = 0
            HaspFile.FilePos = ModStart * HaspFile.TypeSize(17)
            HaspData = CType(HaspFile.ReadByte, AKSHASP.HaspData)
            If HaspData.Status Then
                DiagInfo = DiagInfo & vbCrLf & "There was an error getting the data version on the key."
                USBError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                OK = False
            Else
                CurrentVer = CType(HaspData.Integer, Integer)
                DiagInfo = DiagInfo & vbCrLf & "The data version on the key is " & ToSTR(CurrentVer) & "."
            End If
        End If

        ' get the active status number
        If OK = True Then
            ModStart = 2
            HaspFile.FilePos = ModStart * HaspFile.TypeSize(17)
            HaspData = CType(HaspFile.ReadByte, AKSHASP.HaspData)
            If HaspData.Status Then
                DiagInfo = DiagInfo & vbCrLf & "There was an error getting the status flag."
                USBError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                OK = False
            Else
                ' Any status other than 1 is reported as INACTIVE together with the raw value,
                ' which shows a key blanked by CheckForInvalidKey as 2.
                If HaspData.Integer <> 1 Then
                    DiagInfo = DiagInfo & vbCrLf & "The key status is INACTIVE (" & ToSTR(HaspData.Integer) & ")."
                    USBError = aftHASPErrorEnum.aftHASPErrorInactiveKey
                    OK = False
                Else
                    DiagInfo = DiagInfo & vbCrLf & "The key status is ACTIVE."
                End If
            End If
        End If

        'closes login to key
        KeyApp.Logout()
        'Application dog to no access
        KeyApp = Nothing

        ' Runs after the default-feature handle has logged out. CheckForKeyInUse logs in to
        ' feature 0 itself, through haspApp.
        If OK = True Then
            DiagInfo = DiagInfo & vbCrLf & "Checking if the key is being used."
            CheckForKeyInUse(FeatureNum:=FeatureNum, AppVersionString:=MyVersionString, AppFeatureString:=OutErr1, AppNumUsersString:=OutErr2, ErrFlag:=InUseError)
            If InUseError Then
                'had a hasp error with logging in, key not found/in use, etc.
                DiagInfo = DiagInfo & vbCrLf & "Returned error = " & ToSTR(InUseError)
            Else
                'no hasp error, proceed
                DiagInfo = DiagInfo & vbCrLf & "Found version number " & MyVersionString
                Dim ConvertVersionNumber As Single = CommonNumbers.CSingle(CommonNumbers.CDecimalRead(MyVersionString), False, False)
                Dim AppVersionNumber As Single = GetAppVersion("")

                DiagInfo = DiagInfo & vbCrLf & "Converted version number " & ToSTR(ConvertVersionNumber)
                DiagInfo = DiagInfo & vbCrLf & "Running version number " & ToSTR(AppVersionNumber)

                ' The first branch that matches wins: an older version, then a single-user key
                ' with count 0, then a count of 0 or 255, then a version in range with users,
                ' which is reported as all licenses in use.
                If ConvertVersionNumber < AppVersionNumber - 0.001 Then
                    ' wrong app version on the key
                    DiagInfo = DiagInfo & vbCrLf & "The key is for a previous version of the application."
                    USBError = aftHASPErrorEnum.aftHASPErrorWrongVersion
                ElseIf CType(OutErr2, Short) = 0 And USBKeyType = aftHASPKeyType.aftHASPKeyTypeMax Then
                    DiagInfo = DiagInfo & vbCrLf & "This is a stand-alone key with one user."
                ElseIf CType(OutErr2, Short) = 0 Or CType(OutErr2, Short) = 255 Then
                    ' most likely the dong.ini file has users defined so to the functionality each time the app starts
                    ' can be updated so there is no license issue (RTC only).
                    ' NOTE: some keys have 0 users not 255 (which is unlicensed).
                    ' Will assume both are bad and need to b updated.

                    DiagInfo = DiagInfo & vbCrLf & "The key does not have any users licensed."
                    USBError = aftHASPErrorEnum.aftHASPErrorNoUsers
                Else
                    ' If the version is correct then the length for number of users is checked.
                    If ConvertVersionNumber >= AppVersionNumber - 0.001 Then
                        ' If not 0 or 255, i.e. no key or installed
                        ' usually 255 is stored on the key from hard coding.
                        DiagInfo = DiagInfo & vbCrLf & "There are " & CType(OutErr2, Short) & " users licensed."
                        ' USBError is still None here, so a key with users and the right version
                        ' is reported as InUse.
                        If USBError = aftHASPErrorEnum.aftHASPErrorNone Then
                            DiagInfo = DiagInfo & vbCrLf & "It appears that all licenses are being used."
                            USBError = aftHASPErrorEnum.aftHASPErrorInUse
                        End If
                    Else
                        ' wrong app version on the key
                        DiagInfo = DiagInfo & vbCrLf & "The key is for a previous version of the application."
                        USBError = aftHASPErrorEnum.aftHASPErrorWrongVersion
                    End If
                End If
            End If
        End If

        ' read the nethasp.ini file if a network key and get the server name
        Dim NET_IniLocation As Integer = 0
        Dim NET_ServerName As String = "None"
        Dim NET_ServerAddr As String = "None"


        ' nethasp.ini is read from the application folder whatever the key type, so these lines
        ' appear even for stand-alone keys.
        strLockFileLocation = BuildFilePath("nethasp.ini", 1, 0)

        If CommonFiles.FileExists(strLockFileLocation) = False Then
            DiagInfo = DiagInfo & vbCrLf & "The NetHasp.ini file does not exist in the application folder."
            NET_IniLocation = 1
        Else
            DiagInfo = DiagInfo & vbCrLf & "The NetHasp.ini file was found in the application folder."

            'Value is returned in strReturn as
            ' strReturn = 0.0.0.0,<Addr1>,<Addr2>,<Addr3>,<Addr4> if no value is set  (numerals vary depending on  setting with each number pre-separated with a comma)
            ' Value is returned as IPADress, <Addr1>, <Addr2>, <Addr3>, <Addr4> if a value is set  (numerals vary depending on  setting with each number pre-separated with a comma)
            iRtn = GetPrivateProfileString("NH_TCPIP", "NH_SERVER_ADDR", _
            "0.0.0.0", strReturn, strReturn.Capacity, strLockFileLocation)

            If strReturn.ToString.Substring(0, 7) = "0.0.0.0" Then
                DiagInfo = DiagInfo & vbCrLf & "Could not find the server IP address in the NetHasp.ini file."
                NET_IniLocation = 2 'no ip address found

                'check if the settings were not changed from 0.0.0.0 to something else
                'value is IPAddress = 0.0.0.0, <Addr1>, <Addr2>, <Addr3>, <Addr4> if no value is set
            ElseIf strReturn.ToString.Substring(0, 7) = "<Addr1>" Then
                DiagInfo = DiagInfo & vbCrLf & "The server IP address is not set in the NetHasp.ini file."
                NET_IniLocation = 3 'proper server information not set.
            Else
                ' Takes the text after the first comma, then the second field of that text. The
                ' result is trimmed and shown as the server address.
                varLength = 1
                'GetstringData parses through a string and returns the value from after the = sign at the specified point
                'First point is after first appearing comma (in this case includes the 'NET_SERVER_ADDR = ' part's commas
                GetStringData(strReturn.ToString, varLength, 1, NET_ServerAddr, NumIndex, True)
                'This get the first point after the 'Net_Server_Addr = ' part of the string 
                varLength = 1
                GetStringData((NET_ServerAddr), varLength, 2, NET_ServerAddr, NumIndex, True)
                'remove any leading or trailing spaces
                NET_ServerAddr = NET_ServerAddr.Trim

                DiagInfo = DiagInfo & vbCrLf & "The server IP address is set to " & NET_ServerAddr & " in the NetHasp.ini file."
            End If

            ' Reuses strReturn for the server name. The default "EMPTY" means no name entry
            ' exists.
            iRtn = GetPrivateProfileString("NH_TCPIP", "NH_SERVER_NAME", _
            "EMPTY", strReturn, strReturn.Capacity, strLockFileLocation)

            If (strReturn.ToString.Substring(0, 5) = "EMPTY") Then
                'NO SERVER ADDR LISTED
            ElseIf strReturn.ToString.Substring(0, 7) = "<Addr1>" Then
                'no info
            Else
                varLength = 1
                'GetstringData parses through a string and returns the value from after the = sign at the specified point First point is after first appearing comma (in this case includes the 'NET_SERVER_ADDR = ' part's commas
                GetStringData(strReturn.ToString, varLength, 1, NET_ServerName, NumIndex, True)
                'This get the first point after the 'Net_Server_Addr = ' part of the string
                varLength = 1
                GetStringData((NET_ServerName), varLength, 2, NET_ServerName, NumIndex, True)
                'remove any leading or trailing spaces
                NET_ServerName = NET_ServerName.Trim

                DiagInfo = DiagInfo & vbCrLf & "The server name is set to " & NET_ServerName & " in the NetHasp.ini file."

                ' Codes 4 and 5 are checked only when a server name is present. Code 4 wins over
                ' the length check.
                If Not EmptyString(NET_ServerAddr) Then
                    'value is IPAddress = 0.0.0.0, <Addr1>, <Addr2>, <Addr3>, <Addr4> if no value is set
                    DiagInfo = DiagInfo & vbCrLf & "Both the server name and IP address should NOT be set in the NetHasp.ini file."
                    DiagInfo = DiagInfo & vbCrLf & "It is recommended to only use the IP address."
                    NET_IniLocation = 4 'both addr and name set
                ElseIf NET_ServerName.Length > 7 Then
                    DiagInfo = DiagInfo & vbCrLf & "The server name is more than 7 characters."
                    NET_IniLocation = 5 'name exceeds the maximum number of characters
                End If
            End If
        End If

        If DebugTokens Then PrintLine(FileNum, DiagInfo)

        ' Picks the headline from USBError. Network hints from NET_IniLocation are added only when
        ' the key could not be found or logged in.
        Select Case USBError
            Case aftHASPErrorEnum.aftHASPErrorInUse
                VerInfo = "A USB key was found but it appears that all licenses are being used. Please try again later."
            Case aftHASPErrorEnum.aftHASPErrorWrongVersion
                VerInfo = "A USB key was found but it is for a previous version."
            Case aftHASPErrorEnum.aftHASPErrorCannotFindKey, aftHASPErrorEnum.aftHASPErrorLoginFailed
                VerInfo = "*** A USB key could not be found. ***"
                VerInfo = VerInfo & vbCrLf & "Make sure that the key is attached and the drivers have been installed."
                VerInfo = VerInfo & vbCrLf & ""
                VerInfo = VerInfo & vbCrLf & "If you are using a network-based USB key then check that the license manager has been"
                VerInfo = VerInfo & vbCrLf & "installed and is running. Also, if the clients are on a different subnet than the server then"
                VerInfo = VerInfo & vbCrLf & "the server's IP address must be added to the NetHasp.ini file in the application folder."
                If NET_IniLocation = 1 Then
                    VerInfo = VerInfo & vbCrLf & "The NetHasp.ini file was not found in the application folder."
                ElseIf NET_IniLocation = 2 Or NET_IniLocation = 3 Then
                    VerInfo = VerInfo & vbCrLf & "The server's IP address was not set in the NetHasp.ini file located in the application folder."
                ElseIf NET_IniLocation = 4 Then
                    VerInfo = VerInfo & vbCrLf & "Both the server's IP address and name were set in the NetHasp.ini file located in the application folder."
                    VerInfo = VerInfo & vbCrLf & "It is recommended to only use the IP address."
                ElseIf NET_IniLocation = 5 Then
                    VerInfo = VerInfo & vbCrLf & "The server name is more than 7 characters in the NetHasp.ini file located in the application folder."
                End If
                VerInfo = VerInfo & vbCrLf & ""
                VerInfo = VerInfo & vbCrLf & "Drivers and the License Manager can be installed by running the CopyProtection setup"
                VerInfo = VerInfo & vbCrLf & "from the CD or downloaded from https://www.contoso.example/support/usb-key-support."
                VerInfo = VerInfo & vbCrLf & ""
                VerInfo = VerInfo & vbCrLf & "Additional information can be found in the HASP_USB_KEY_GUIDE.pdf usually located in"
                VerInfo = VerInfo & vbCrLf & "the Contoso Products folder or downloaded from https://www.contoso.example/support/usb-key-support."
            Case aftHASPErrorEnum.aftHASPErrorInactiveKey
                VerInfo = "A USB key was found but it is inactive."
                VerInfo = VerInfo & vbCrLf & "Please contact BrimeRia at support@contoso.example or +1 555-010-0100."
            Case aftHASPErrorEnum.aftHASPErrorNoUsers
                VerInfo = "A USB key was found but there are no licenses for this application on the key."
            Case aftHASPErrorEnum.aftHASPErrorCannotParseXMLData
                VerInfo = "A USB key was found but there was a problem getting the XML key information."
                VerInfo = VerInfo & vbCrLf & vbCrLf & "Make sure the following DLLs are registered in the Windows\System32 folder using regsvr32:"
                VerInfo = VerInfo & vbCrLf & "   msxml.dll"
                VerInfo = VerInfo & vbCrLf & "   msxml2.dll"
                VerInfo = VerInfo & vbCrLf & "   msxml3.dll"
                VerInfo = VerInfo & vbCrLf & "   msxml4.dll"
            Case Else
                VerInfo = "A USB key was found but there was a problem getting information from the key."
        End Select

        ' The headline goes first, then a separator, then the step-by-step details.
        DiagInfo = VerInfo & vbCrLf & vbCrLf &
            "========================================" & vbCrLf &
            "Diagnostic Details" & vbCrLf & vbCrLf & DiagInfo

        Cursor.Current = Cursors.Default


        If DebugTokens Then
            PrintLine(FileNum, " " & VerInfo)
            PrintLine(FileNum, "Message given: " & VerInfo)
            PrintLine(FileNum, "===== Done With USB Key Diagnostic Checks =====")
            FileClose(FileNum)
        End If

        'show diagnostic
        Dim frmGeneralInfo As New General_Info_Form

        ' Fills the list box from DiagInfo and wires the Help button to BTN_Help_USB_Click before
        ' showing the form modally.
        With frmGeneralInfo
            .HelpTopic = -1
            .Text = "USB Key Diagnostics"
            .LBL_Header.Text = ""
            AddStringArrayToListBox(.LST_Info, DiagInfo, True)
            AddHandler .BTN_Help.Click, AddressOf BTN_Help_USB_Click
            .ShowData(0, 0, True)
        End With

        'show form
        frmGeneralInfo.ShowDialog()

        'shows the message to the user since the diag error is compounded on other messages, forcing an acknowledgement, but this time, no error message.

        ShowMessage(AFTAppName & " will now shut down.", 0, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub
    ''' <summary>
    ''' Opens the help page in the default browser. Any failure to start the process is ignored.
    ''' </summary>
    Private Sub BTN_Help_USB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            Diagnostics.Process.Start("https://docs.contoso.example/documentation/USBKeyFAQs.htm")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turns a HASP status number into text for logs and messages. Numbers not listed leave the
    ''' result empty, so the check at the end builds an "Unknown Status" text.
    ''' </summary>
    Private Function StatusCode(ByVal Status As Integer) As String

        Select Case Status

            ' Success

            Case 0

                StatusCode = "Success (haspStatusOk)."

                ' HASP Error Codes

            Case 1
                StatusCode = "Invalid memory address (haspStatusInvalidAddress)."

            Case 2
                StatusCode = "Unknown/invalid feature id option (haspStatusInvalidFeature)."

            Case 3
                StatusCode = "Memory allocation failed (haspStatusEnoughMemory)."

            Case 4
                StatusCode = "Too many open features (haspStatusManyOpenFeatures)."

            Case 5
                StatusCode = "Feature access denied (haspStatusAccessDenied)."

            Case 6
                StatusCode = "Incompatible feature (haspStatusIncompatibleFeature)."

            Case 7
                StatusCode = "Container not found (haspStatusContainerNotFound)."

            Case 8
                StatusCode = "En-/decryption length too integer (haspStatusBufferTooShort)."

            Case 9
                StatusCode = "Invalid handle (haspStatusInvalidHandle)."

            Case 10
                StatusCode = "Invalid file id / memory descriptor (haspStatusInvalidFile)."

            Case 11
                StatusCode = "Driver or support daemon version too old (haspStatusDriverTooOld)."

            Case 12
                StatusCode = "Real time support not available (haspStatusNoTime)."

            Case 13
                StatusCode = "Generic error from host system call (haspStatusSystemError)."

            Case 14
                StatusCode = "Hardware key driver not found (haspStatusDriverNotFound)."

            Case 15
                StatusCode = "Unrecognized info format (haspStatusInvalidFormat)."

            Case 16
                StatusCode = "Request not supported (haspStatusRequestNotSupported)."

            Case 17
                StatusCode = "Invalid update object (haspStatusInvalidUpdateObject)."

            Case 18
                StatusCode = "Key with requested id was not found (haspStatusKeyIdNotFound)."

            Case 19
                StatusCode = "Update data consistency check failed (haspStatusInvalidUpdateData)."

            Case 20
                StatusCode = "Update not supported by this key (haspStatusUpdateNotSupported)."

            Case 21
                StatusCode = "Update counter mismatch (haspStatusInvalidUpdateCounter)."

            Case 22
                StatusCode = "Invalid vendor code (haspStatusInvalidVendorCode)."

            Case 23
                StatusCode = "Requested encryption algorithm not supported (haspStatusEncryptionNotSupported)."

            Case 24
                StatusCode = "Invalid date / time (haspStatusInvalidTime)."

            Case 25
                StatusCode = "Clock out of power (haspStatusNoBatteryPower)."

            Case 26
                StatusCode = "Update requested ack., but no area to return it (haspStatusUpdateNoACK)."

            Case 27
                StatusCode = "Terminal services (remote terminal) detected (haspStatusTerminalServiceDetected)."

            Case 28
                StatusCode = "Feature type not implemented (haspStatusFeatureNotImplemented)."

            Case 29
                StatusCode = "Unknown algorithm (haspStatusUnknownAlgorithm)."

            Case 30
                StatusCode = "Signature check failed (haspStatusInvalidSignature)."

            Case 31
                StatusCode = "Feature not found (haspStatusFeatureNotFound)."

            Case 32
                StatusCode = "Trace log is not enabled (haspStatusNoLog)."
                ' !!! These statuscodes are no kidding VERY confusing !!!
                ' both status and HASPSTATUS_CODE enums are used.

                ' Codes returned by the HASP object
            Case 500
                StatusCode = "Calling invalid object (haspStatusInvalidObject)."
            Case 501
                StatusCode = "A parameter is invalid (haspStatusInvalidParameter)."
            Case 502
                StatusCode = "Already logged in (haspStatusAlreadyLoggedIn)."
            Case 503
                StatusCode = "Already logged out (haspStatusAlreadyLoggedOut)."
            Case 525
                StatusCode = "Unable to excecute/complete the operation (haspStatusOperationFailed)."

                ' Codes returned by the Legacy object
            Case 600
                StatusCode = "No classic memory extension block available (haspStatusNoExtensionBlock)."

                ' Codes returned by the PortInfo object
            Case 650
                StatusCode = "Invalid port type (haspStatusInvalidPortType)."
            Case 651
                StatusCode = "Invalid port (haspStatusInvalidPort)."

                ' Codes that can be returned by any object
            Case 698
                StatusCode = "Capability isn't available (haspStatusNotImplemented)."
            Case 699
                StatusCode = "Internal API error (haspStatusInternalError)."

        End Select

        ' Str puts a leading space before non-negative numbers, so status 42 gives "Unknown Status
        ' ( 42)."
        If String.IsNullOrEmpty(StatusCode) Then
            StatusCode = "Unknown Status (" & Str(Status) & ")."
        End If

    End Function

    ''' <summary>
    ''' This string is passed to every Login call in this module, both for the product feature and
    ''' for feature 0.
    ''' </summary>
    Private ReadOnly Property vendorCode() As String
        Get
            vendorCode = "YOUR_HASP_VENDOR_CODE"
        End Get
    End Property

    ''' <summary>
    ''' Only creates local values, two MessageMgr objects and a six-item list. It reads nothing,
    ''' returns nothing and changes no module state.
    ''' </summary>
    Public Sub GarrettsTestBed()
        Dim strPath0 As String = ""
        Dim strPath1 As String = ""
        Dim strPath2 As String = ""
        Dim strTxt0 As String = ""
        Dim strTxt1 As String = ""
        Dim strTxt2 As String = ""
        Dim strTxt3 As String = ""
        Dim strTxt4 As String = ""
        Dim SNum0 As Integer = 0
        Dim SNum1 As Integer = 0
        Dim SNum2 As Integer = 0
        Dim SNum3 As Integer = 0
        Dim nValue0 As Single = 0
        Dim nValue1 As Single = 0
        Dim nValue2 As Single = 0
        Dim nValue3 As Single = 0
        Dim bNullable0 As Boolean = False
        Dim bNullable1 As Boolean = False
        Dim sReadFile As IO.StreamReader

        Dim newStyleMsgMgr As New MessageMgr
        Dim oldStyleMsgMgr As New MessageMgr

        Dim listy As New List(Of String)({"p1", "p2", "p3", "p4", "p5", "p6"})
    End Sub

End Module
