' Loads the pure-fluid catalogue of the property database from its fixed-record data files. It
' also checks the installed database version against the required one, and builds and parses the
' string keys that identify pure fluids and mixture components. CheckChempakVersion relies on
' CPVersion, which briefly switches the current directory to the database path to read the version
' file. LoadChempakFluidsFromDisk fills the shared ChempakFluids array and the NumChempakFluids
' count. Keys made by MixKey start with a six-character prefix, so SysPropFluidType,
' SysPropGetMixNum and SysPropGetIR can split a key back into its type, its mixture number and the
' number that follows the prefix.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.IO

Module Fluid

    ''' <summary>
    ''' Type codes; MixKey turns each one into a key prefix and SysPropFluidType maps the prefix
    ''' back to the code.
    ''' </summary>
    Friend Const CPFLUID_PURE As Integer = 0 'pure substance from Chempak
    Friend Const CPFLUID_MIX_PARENT As Integer = 1 'mixture or solution defined by drG30 file
    Friend Const CPFLUID_MIX_CHILD As Integer = 2 'mixture or solution defined from Chempak

    Friend Enum FluidTypes
        None = 0
        Pure
        Mixture
    End Enum

    ''' <summary>
    ''' One fluid's text fields, filled from five consecutive 40-byte records of the fluid info
    ''' file.
    ''' </summary>
    Friend Structure ChempakDiskFluidInfo
        Dim Name As String
        Dim Formula As String
        Dim Synonym1 As String
        Dim Synonym2 As String
        Dim Struct As String
    End Structure

    ''' <summary>
    ''' Set to the fixed slot count after the files are found, or to 0 when a data file is missing;
    ''' ChempakFluids is used from index 1 to this count, and slot 0 stays empty.
    ''' </summary>
    Friend NumChempakFluids As Integer
    Friend ChempakFluids() As ChempakDiskFluidInfo
    Private CPConstantsFilename As String 'Chempak constants filename
    Private CPFluidInfoFilename As String 'Chempak fluid info

    Friend Sub CheckChempakVersion()
        Dim chempakVersion As String
        Dim chempakMajorVersionAvail As Integer
        Dim chempakMinorVersionAvail As Integer
        Dim chempakMajorVersionRequired As Integer
        Dim chempakMinorVersionRequired As Integer
        Dim msg As String

        'major version - digit to left of decimal point
        'minor version - one digit after decimal point
        chempakVersion = CPVersion()
        ' Only one character on each side of the decimal point is read, so "2.1" gives major 2 and
        ' minor 1, and "2" gives minor 0.
        If Len(chempakVersion) >= 1 Then chempakMajorVersionAvail = CInteger(VB.Left(chempakVersion, 1))
        If Len(chempakVersion) >= 3 Then chempakMinorVersionAvail = CInt(Mid(chempakVersion, 3, 1)) Else chempakMinorVersionAvail = 0  'so '2' and '2.0' both give a '0'

        If Len(ChempakVersionRequired) >= 1 Then chempakMajorVersionRequired = CInteger(VB.Left(ChempakVersionRequired, 1))
        If Len(ChempakVersionRequired) >= 3 Then chempakMinorVersionRequired = CInt(Mid(ChempakVersionRequired, 3, 1)) Else chempakMinorVersionRequired = 0

        Dim chempakVersionIncorrect As Boolean
        chempakVersionIncorrect = False
        ' The major part and the minor part must each meet the requirement separately.
        If chempakMajorVersionAvail >= chempakMajorVersionRequired And chempakMinorVersionAvail >= chempakMinorVersionRequired Then
            'ok
        Else
            chempakVersionIncorrect = True
        End If

        msg = ""
        If chempakVersionIncorrect = True Then
            ' CPVersion returns "0" when the main data file is absent, so that case is reported as
            ' a path problem rather than a version mismatch.
            If chempakVersion = "0" Or Len(chempakVersion) = 0 Then
                msg = "Cannot find the Chempak data files. Please check the path listed for 'ChempakDataPath' in the 'control.aft' file and restart " & AFTAppName & "."
            Else
                msg = AFTAppName & " cannot work with the version of Chempak database currently installed."
                msg = msg & vbCrLf & vbCrLf & "Required version: " & ChempakVersionRequired
                msg = msg & vbCrLf & "Installed version: " & chempakVersion
                ' If the installed database is the newer one, the application is what needs
                ' updating; otherwise the database does.
                If CSingle(chempakVersion, False, False) > CSingle(ChempakVersionRequired, False, False) Then
                    msg = msg & vbCrLf & vbCrLf & "Please install an updated version of " & AFTAppName & "."
                Else
                    msg = msg & vbCrLf & vbCrLf & "Please install an updated version of Chempak Property Database which can be downloaded from Contoso's website."
                End If
            End If

            If GeneralDebugFlag = gendebugEnum.gendebugCPLoad Then WriteDebugLineToFile("Version check failed", 0, "", 1, 0)
            MsgBox(msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, AFTAppName)
            ' The process ends right after the message, so a failed check is never returned to the
            ' caller.
            System.Environment.Exit(0)
        End If
    End Sub

    Friend Function CPVersion() As String
        'obtain the chempak version string from the CP_VER.TXT file

        On Error GoTo errHandler

        Dim tmp As String
        Dim fileName As String
        Dim fileNumber As Integer
        Dim oldpath As String
        Dim unused As Long
        ' The current directory is saved here so it can be restored after the relative file checks
        ' below.
        oldpath = CurDir()
        fileName = "cp_ver.txt"
        unused = SetCurrentDirectory(PathObj(4).CurrentPath)
        ' Result codes: "0" means the data file is absent, "1" means the data is present without a
        ' version file, and otherwise the result is the first line of the version file.
        If Not FileExists("CP30.DTR") Then
            tmp = "0"
        ElseIf Not FileExists(fileName) Then
            tmp = "1"
        Else
            fileNumber = FreeFile()
            FileOpen(fileNumber, fileName, OpenMode.Input)
            tmp = LineInput(fileNumber)
            FileClose(fileNumber)
        End If
        ChDrive(oldpath)
        ChDir(oldpath)
        CPVersion = tmp
        Exit Function

' On an error the directory is put back and whatever tmp held is returned, which is an empty
' string if nothing was assigned yet.
errHandler:
        If fileNumber > 0 Then FileClose(fileNumber)
        If Len(oldpath) > 0 Then ChDir(oldpath)
        CPVersion = tmp
        Exit Function
    End Function

    Friend Sub LoadChempakFluidsFromDisk()

        Dim f As Integer
        Dim g As Integer
        Dim i As Integer
        Dim recordNum1, recordNum2 As Long
        Dim result As Short
        Dim sBuffer(), sBuffer2(), sBuffer3(), sBuffer4(), sBuffer5() As Byte
        Dim utf As System.Text.UTF8Encoding
        Dim msg As String

        Try
            Cursor.Current = Cursors.WaitCursor

            CPConstantsFilename = Trim(PathObj(4).CurrentPath & "\" & "CP0.DTR") 'Chempak Fluid Names file
            If Not System.IO.File.Exists(CPConstantsFilename) Then
                msg = "Cannot find Chempak data file " & CPConstantsFilename & ". Chempak fluids cannot be loaded."
                MsgBox(msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
                NumChempakFluids = 0
                Exit Sub
            End If

            CPFluidInfoFilename = Trim(PathObj(4).CurrentPath & "\" & "CP18.DTR")
            If Not System.IO.File.Exists(CPFluidInfoFilename) Then
                msg = "Cannot find Chempak data file " & CPFluidInfoFilename & ". Chempak fluids cannot be loaded."
                MsgBox(msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
                NumChempakFluids = 0
                Exit Sub
            End If

            ' The catalogue is read as a fixed number of slots; slots whose presence flag is not 1
            ' keep empty fields.
            NumChempakFluids = 750

            ReDim ChempakFluids(NumChempakFluids)

            ' The fluid info file holds 40-byte records, five per fluid; the constants file holds
            ' 2-byte records, six per fluid.
            f = FreeFile() : FileOpen(f, CPFluidInfoFilename, OpenMode.Random, , , 40)
            g = FreeFile() : FileOpen(g, CPConstantsFilename, OpenMode.Random, , , 2)

            For i = 1 To NumChempakFluids
                ' Worked example for i = 3: recordNum1 = 10, so info records 11 to 15 are read;
                ' recordNum2 = 12, so the presence flag is constants record 17.
                recordNum1 = 5 * (i - 1)
                recordNum2 = 6 * (i - 1)
                result = 0 : FileGet(g, result, recordNum2 + 5)
                If result = 1 Then
                    ' Each buffer is reallocated to 40 bytes so that FileGet reads exactly one
                    ' record into it.
                    ReDim sBuffer(39) : ReDim sBuffer2(39) : ReDim sBuffer3(39) : ReDim sBuffer4(39) : ReDim sBuffer5(39)
                    FileGet(f, sBuffer, recordNum1 + 1, False, False)
                    FileGet(f, sBuffer2, recordNum1 + 2, False, False)
                    FileGet(f, sBuffer3, recordNum1 + 3, False, False)
                    FileGet(f, sBuffer4, recordNum1 + 4, False, False)
                    FileGet(f, sBuffer5, recordNum1 + 5, False, False)
                    utf = New System.Text.UTF8Encoding

                    ' The five records are stored in this order: formula, name, first synonym,
                    ' second synonym, structure.
                    ChempakFluids(i).Formula = VB.Trim(utf.GetString(sBuffer))
                    ChempakFluids(i).Name = VB.Trim(utf.GetString(sBuffer2))
                    ChempakFluids(i).Synonym1 = VB.Trim(utf.GetString(sBuffer3))
                    ChempakFluids(i).Synonym2 = VB.Trim(utf.GetString(sBuffer4))
                    ChempakFluids(i).Struct = VB.Trim(utf.GetString(sBuffer5))
                    If ChempakFluids(i).Name = "water" Then ChempakFluids(i).Synonym1 = "steam" 'special exception
                    ' Empty synonyms become "-" so that a placeholder shows instead of a blank.
                    If Len(ChempakFluids(i).Synonym1) = 0 Then ChempakFluids(i).Synonym1 = "-"
                    If Len(ChempakFluids(i).Synonym2) = 0 Then ChempakFluids(i).Synonym2 = "-"
                End If
            Next i
            Exit Sub

        Catch ex As Exception
            Call ShowErrorMessage(ex, "Fluid", "LoadChempakFluidsFromDisk")
            Exit Sub

        Finally
            ' Each close has its own Try so that a failure closing one file does not skip the
            ' other close or the cursor reset.
            Try : FileClose(f) : Catch : End Try
            Try : FileClose(g) : Catch : End Try
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Friend Function IsFluidInChempakList(ByVal ListView1 As ListView, ByVal FluidIR As Integer, Optional ByRef FluidAlias As String = "") As Boolean
        Dim Num As Integer
        Dim idx As Integer
        Dim msg As String


        ' In EXE_Mode, errors during the scan are ignored and the loop goes on.
        If EXE_Mode Then On Error Resume Next

        Num = 0
        With ListView1
            For idx = 0 To .Items.Count - 1
                ' Each item's Name holds a key; when the number after its prefix matches, the
                ' alias takes that item's text, so with several matches the last one wins.
                If SysPropGetIR(.Items(idx).Name) = FluidIR Then FluidAlias = Trim$(.Items(idx).Text) : Num = Num + 1
            Next
        End With

        ' When no item matches, the user is told so and False is returned.
        If Num > 0 Then IsFluidInChempakList = True : Exit Function

        msg = "Unable to import the selected Chempak mixture file. One or more of the Chempak mixture components is invalid."
        MsgBox(msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, AFTAppName)
        IsFluidInChempakList = False
    End Function

    ''' <summary>
    ''' Every result is six characters long; for example, parent mixture 7 gives "MP0007", and an
    ''' unknown type gives an empty string.
    ''' </summary>
    Friend Function MixKey(ByVal aType As Integer, ByVal mixNum As Object) As String
        'makes a keystring to access a mixture component

        Select Case aType
            Case CPFLUID_PURE
                MixKey = "PXXXXX"
            Case CPFLUID_MIX_PARENT
                MixKey = "MP" & VB.Format(mixNum, "0000")
            Case CPFLUID_MIX_CHILD
                MixKey = "MC" & VB.Format(mixNum, "0000")
            Case Else
                MixKey = ""
        End Select

    End Function

    Friend Function SysPropGetIR(ByVal keyString As String) As Long
        ' Takes everything after the six-character prefix, so "PXXXXX42" gives 42; keys of six
        ' characters or fewer give 0.
        If Len(keyString) > 6 Then SysPropGetIR = CLng(VB.Right(keyString, Len(keyString) - 6)) Else SysPropGetIR = 0
    End Function

    Friend Function SysPropFluidType(ByVal keyString As String) As Integer
        Select Case VB.Left(keyString, 2)
            Case "PX" : Return CPFLUID_PURE
            Case "MP" : Return CPFLUID_MIX_PARENT
            Case "MC" : Return CPFLUID_MIX_CHILD
            ' An unrecognised prefix gives -1, which matches none of the type codes.
            Case Else : Return -1
        End Select
    End Function

    Friend Function SysPropGetMixNum(ByVal keyString As String) As Long
        ' Reads the four characters after the two-letter prefix, so "MC0012" gives 12; keys
        ' shorter than six characters give 0.
        If Len(keyString) >= 6 Then SysPropGetMixNum = CLng(Mid(keyString, 3, 4)) Else SysPropGetMixNum = 0
    End Function

End Module
