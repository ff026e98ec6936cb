Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports CodeBase.Common
''' <summary>
''' Holds a comma-separated list of search folders for one data file and picks the folder that holds
''' the file, falling back to DefaultPath when none does.
''' </summary>
<ComClass("4BC6885C-0651-44BF-83B1-6638FB62DFDC", "A7454C88-023B-4B43-8F1E-D4A0CCFA2400", "A4461F04-C81D-409F-A64D-720E67ACDD5C")> Public Class CPathObj

    ' CPathObj class
    ' 10 July 2007
    ' Changed several Integer variables to Long to remove need for Win64-bit specific code
    'Jan 26, 2011 changed functions to passing pass and access by reference

    ' CPathObj is used to manage the file paths for each FreeRangeFactors data file. 
    '  This is because we want instances such as System, Group, Force Field, etc. 
    '  to have their own default file paths, and each of these instance can have different
    '  sets of files called.

    ' SetUpPathObj gives FileKeyWord, FileName, DefaultPath
    '  these are set in CMolPOMgr.mUpdatePathObj (in CPathObj_Initialization) 
    '  Includes:
    '       CPathObj.FileKeyWord = "Token"
    '       vPO.FileName = "RateConstant.Dat"
    '       vPO.DefaultPath = "..\data\"

    ' vPO.FullPathString is the full path, comes from Key in SystemPath.ini

    ' FindPathToFile is used to find the path to a file.
    ' It tests the vPO.FileName in each of the full path to see if testFile exists.
    ' FindPathToFile returns the index for the appropriate path in the vPO.FullPathString

    ' GetPath returns the actual Path, given the Index (the number in the list of possible paths)

    ' NumPaths returns the number of paths specified in both FullPathString and FileName
    Public Const InterfaceId As String = "6f9d7983-1ee7-4442-a888-e907cf75dcba"
    Public Const EventsId As String = "9dd7f86c-6519-4fa1-81cc-a972e2bfcef3"
    Public Const ClassId As String = "5b335c8d-bb59-454a-a5b4-a7ee27462375"
    Private mFileKeyWord As String
    Private mFileName As String
    Private mDefaultPath As String
    Private mFullPathString As String

    ' current path and current index
    Private mvarCurrentPath As String
    Private mvarPathIndex As Integer

    Private mDebugFileNum As Integer

    Public Property FileKeyWord() As String
        Get
            FileKeyWord = mFileKeyWord
        End Get
        Set(Value As String)
            mFileKeyWord = Value
        End Set
    End Property


    Public Property FileName() As String
        Get
            FileName = mFileName
        End Get
        Set(Value As String)
            mFileName = Value
        End Set
    End Property


    Public Property DefaultPath() As String
        Get
            DefaultPath = mDefaultPath
        End Get
        Set(Value As String)
            mDefaultPath = Value
        End Set
    End Property

    Public Property FullPathString() As String
        Get
            FullPathString = mFullPathString
        End Get
        Set(Value As String)
            mFullPathString = Value
        End Set
    End Property

    Public Property DebugFileNum() As Integer
        Get
            DebugFileNum = mDebugFileNum
        End Get
        Set(Value As Integer)
            mDebugFileNum = Value
        End Set
    End Property

    Public Property CurrentPath() As String
        Get
            ' Only this getter trims; FileNameAndPath joins the stored value untrimmed.
            CurrentPath = mvarCurrentPath.Trim()
        End Get
        Set(Value As String)
            mvarCurrentPath = Value
        End Set
    End Property

    Public ReadOnly Property FileNameAndPath() As String
        Get
            ' An empty current path yields the bare FileName, untrimmed. Otherwise "\" is added
            ' only when missing, so "C:\data" or "C:\data\" with "a.dat" both give
            ' "C:\data\a.dat".
            If Len(mvarCurrentPath) = 0 Then
                FileNameAndPath = FileName
            Else
                If Right(mvarCurrentPath, 1) = "\" Then
                    FileNameAndPath = mvarCurrentPath + Trim(FileName)
                Else
                    FileNameAndPath = mvarCurrentPath + "\" + Trim(FileName)
                End If
            End If
        End Get

    End Property

    ' FindPathToFile returns the path to testFile, in the systemPath's index Path
    ' the function overloads to allow allow specifying a starting index (default 1)
    '   and assumes that non-existant files will be created in the first available path.
    Public Function FindPathToFile(Optional StartingIndex As Integer = 1, Optional AllowNonExistentFile As Boolean = False) As Integer


        Dim tempPath As String = ""

        Dim emptyLong As Long
        Dim tempStr, currDir As String
        Dim POTempIndex As Integer ' counting integer

        ' When EXE_Mode is set, runtime errors in this function are skipped and execution
        ' continues at the next statement.
        If EXE_Mode Then On Error Resume Next


        ' With no list, the search goes straight to DefaultPath.
        If FullPathString = "" Then
            POTempIndex = -1
            ' Debug lines are written only when DebugTokens is set and DebugFileNum is a positive
            ' file number. The comparison binds before And.
            If (DebugTokens And DebugFileNum > 0) Then
                PrintLine(DebugFileNum, "  No path specified, using default")
            End If
        Else

            ' loops through each path until file is found, appropriate path to create
            ' file is found, or reaches end of paths
            POTempIndex = StartingIndex - 1
            ' Runs until Exit Do on a usable path, or until GetPath returns an empty entry and the
            ' index becomes -1. A missing file at a positive index moves on to the next entry.
            Do
                POTempIndex = POTempIndex + 1
                tempPath = GetPath(POTempIndex) ' getPath gets the original system path

                If tempPath = "" Then
                    ' reached end of paths without finding file
                    POTempIndex = -1
                    If (DebugTokens And DebugFileNum > 0) Then
                        PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                        PrintLine(DebugFileNum, "  No more paths specified")
                    End If
                Else
                    ' checks for file in current path
                    If VB.Right(tempPath, 1) = "\" Then
                        tempStr = tempPath & FileName
                    Else
                        tempStr = tempPath & "\" & FileName
                    End If

                    ' File.Exists is False for a folder or for a path that cannot be read, so
                    ' these count as a missing file.
                    If System.IO.File.Exists(tempStr) Then
                        ' found file, so send that index
                        If (DebugTokens And DebugFileNum > 0) Then
                            PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                            PrintLine(DebugFileNum, "  POCheckPath = " & tempPath)
                            PrintLine(DebugFileNum, "  Path OK     = " & tempStr)
                            PrintLine(DebugFileNum, "  File Found  = Yes")
                        End If
                        Exit Do
                    Else
                        ' file did not exist, check if creation of file is allowed
                        If AllowNonExistentFile Then
                            ' file creation is allowed, use current path index.
                            '   need to check path (assume drive exists).

                            currDir = CurDir()

                            ' attempts to change to POCheckPath directory
                            emptyLong = SetCurrentDirectory(tempPath)


                            ' Changing directory is only a probe that the folder exists. A result
                            ' of 0 counts as failure and the search moves on to the next entry.
                            If emptyLong = 0 Then
                                ' attempt to change directory failed, get next path
                                If (DebugTokens And DebugFileNum > 0) Then
                                    PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                                    PrintLine(DebugFileNum, "  POCheckPath does not exist to allow non-existent file creation.")
                                    PrintLine(DebugFileNum, "  POCheckPath = " & tempPath)
                                    PrintLine(DebugFileNum, "  Path not found: " & tempStr)
                                End If
                            Else
                                ' attempt to change to POCheckPath directory succeded,
                                '   indicating that file will be created, uses this index and path
                                ' change back to original directory
                                emptyLong = SetCurrentDirectory(currDir)

                                ' The current directory was put back to currDir just above. No
                                ' file is created here; only this index is chosen.
                                If (DebugTokens And DebugFileNum > 0) Then
                                    PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                                    PrintLine(DebugFileNum, "  POCheckPath exists, file will be created as needed.")
                                    PrintLine(DebugFileNum, "  POCheckPath = " & tempPath)
                                    PrintLine(DebugFileNum, "  Path OK     = " & tempStr)
                                End If
                                Exit Do
                            End If
                        Else
                            ' file creation is not allowed, so increment index if more paths exist
                            If (DebugTokens And DebugFileNum > 0) Then
                                PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                                PrintLine(DebugFileNum, "  POCheckPath = " & tempPath)
                                PrintLine(DebugFileNum, "  Path not found: " & tempStr)
                                PrintLine(DebugFileNum, "  File Found  = No")
                            End If
                        End If
                    End If
                End If
            Loop While POTempIndex > 0

        End If

        ' check if token file was found
        If POTempIndex < 0 Then
            ' token file not included in paths by user, check default token file path
            If VB.Right(DefaultPath, 1) = "\" Then
                ' A trailing "\" on DefaultPath is not doubled, so "C:\data\" and "C:\data" both
                ' give "C:\data\a.dat".
                tempStr = DefaultPath & FileName
            Else
                tempStr = DefaultPath & "\" & FileName
            End If
            If System.IO.File.Exists(tempStr) Then
                ' default token file exists, so use it
                tempPath = DefaultPath
                ' Index 0 marks DefaultPath, which lies outside the list numbered from 1.
                POTempIndex = 0
                If (DebugTokens And DebugFileNum > 0) Then
                    PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                    PrintLine(DebugFileNum, "  POCheckPath = " & tempPath)
                    PrintLine(DebugFileNum, "  Def Path OK = " & tempStr)
                End If
            Else
                ' default token file not found
                If (DebugTokens And DebugFileNum > 0) Then
                    PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                    ' When this is logged, tempPath still holds the last value tried from the
                    ' list, or is empty.
                    PrintLine(DebugFileNum, "  POCheckPath = " & tempPath)
                    PrintLine(DebugFileNum, "  Def Path not found: " & tempStr)
                End If
            End If
        End If


        ' successful path, set indexes and paths
        If POTempIndex >= 0 Then
            mvarCurrentPath = tempPath
            mvarPathIndex = POTempIndex
        Else
            ' On failure only the index changes. mvarCurrentPath keeps its previous value, so
            ' FileNameAndPath still names the last folder chosen.
            If POTempIndex = -1 Then
                mvarPathIndex = POTempIndex
            End If
        End If

        FindPathToFile = POTempIndex

    End Function

    ''' <summary>
    ''' Returns the PathNum-th entry of FullPathString, counting from 1, trimmed, or "" past the
    ''' last entry. A PathNum below 1 leaves the result Nothing, which compares equal to "" in
    ''' FindPathToFile.
    ''' </summary>
    Private Function GetPath(PathNum As Integer) As String


        ' GetPath returns the pathNum path from the string of paths
        '  These paths were read from System.Path

        '  Example:  extract "\" + LastPath from this string
        '  c:\code\bin,.\,\vbtemp\visualcomputing\,\code\bin\,c:\code\basic\program\,\system\basic

        Dim startPos As Integer ' start of path
        Dim endPos As Long ' end of path
        Dim tempPath As String
        Dim count As Integer

        If EXE_Mode Then On Error Resume Next


        If FullPathString = "" Then
            GetPath = ""
            Exit Function
        End If

        ' if requesting first path
        If PathNum > 0 Then
            startPos = -1 ' code later expects -1 for the startpos before the first iteration

            ' find start of requested path
            For count = 1 To PathNum - 1
                If startPos >= Len(FullPathString) Or startPos = 0 Then
                    ' end of paths or error
                    GetPath = ""
                    Exit Function
                End If
                If startPos = -1 Then
                    ' always start at the end of previous path
                    startPos = 0
                End If
                startPos = InStr(startPos + 1, FullPathString, ",")
            Next count

            ' if start pos is 0, then error, couldnt find comma
            If startPos = 0 Then
                GetPath = ""
                Exit Function
            End If

            ' if starting path, strpos is -1, so start at beginning
            If startPos = -1 Then
                startPos = 1
            Else
                ' start after previous comma
                startPos = startPos + 1
            End If

            ' find end of current path, strip token file name, trim spaces
            endPos = InStr(startPos + 1, FullPathString, ",") - 1
            ' No comma after the entry means it is the last one and runs to the end of the string.
            ' PathNum 2 above gives Mid(s, 6, 4) = "D:\b".
            If endPos <= 0 Then
                ' only one path in string, begingStr = end
                endPos = Len(FullPathString)
            End If
            tempPath = Trim(Mid(FullPathString, startPos, endPos - startPos + 1))

            ' if it starts with ".", replace with current directory
            If VB.Left(tempPath, 1) = "." Then
                tempPath = AppDir & "\" & tempPath
            End If
            GetPath = tempPath
        End If
    End Function

    ' Number of paths specified by user
    Public ReadOnly Property NumPaths() As Integer
        Get
            If EXE_Mode Then On Error Resume Next


            Dim count As Integer
            Dim tempPos As Integer

            count = 0
            tempPos = 0
            ' Counts comma-separated entries. "" gives 0, "C:\a,D:\b" gives 2, and a trailing
            ' comma as in "C:\a," adds no entry.
            Do While tempPos + 1 <= Len(FullPathString)
                tempPos = InStr(tempPos + 1, FullPathString, ",")
                count = count + 1
                If tempPos = 0 Then tempPos = Len(FullPathString)
            Loop
            NumPaths = count
        End Get

    End Property

    ' index used in finding path to file.  This is the path index counter.
    Public ReadOnly Property PathIndex() As Integer
        Get
            ' This is -1 after construction or a failed search, 0 for DefaultPath, and 1 or more
            ' for an entry of FullPathString.
            Return (mvarPathIndex)
        End Get
    End Property

    ' sets up path object's file keyWors, name, and default path to the values passed in
    Public Sub SetUpPathObj(FileKey As String, FileNm As String, DefPath As String)
        Me.FileKeyWord = FileKey
        Me.FileName = FileNm
        Me.DefaultPath = DefPath
        ' Points FileNameAndPath at DefaultPath before any search. FullPathString is left
        ' unchanged.
        mvarCurrentPath = DefaultPath
        mvarPathIndex = 0
    End Sub

    Sub New()
        mFileKeyWord = ""
        mFileName = ""
        mDefaultPath = ""
        mFullPathString = ""
        mvarCurrentPath = ""
        ' -1 means no folder has been chosen, the same value a failed search leaves.
        mvarPathIndex = -1
        mDebugFileNum = 0

    End Sub

    Enum pathtypeEnum
        pathtypeToken
        pathtypeINIFile
        pathtypeAppNetKey
        pathtypeChempakNetKey
        pathtypeChempakData
        pathtypeChempak
        pathtypeCrypKey
        pathtypeUsageLog
        ''' <summary>
        ''' pathtypeMax takes the value of pathtypeUsageLog, so a member added after it must also be
        ''' assigned here.
        ''' </summary>
        pathtypeMax = pathtypeUsageLog
    End Enum

End Class
