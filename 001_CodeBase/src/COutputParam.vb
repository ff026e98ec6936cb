''' <summary>
''' Describes one result column: header text, with units appended on extra lines by the header
''' members, plus display, sorting and grouping settings.
''' </summary>
Friend Class COutputParam

    Public ID As Integer
    'changed 4/29/99 so that it always uses HeaderText() to get
    'the units appended for us.

    '-----------------------------------------------------------------------
    '   This function takes header text and appends the units, if
    '   present, to it, and returns the text + units.
    '-----------------------------------------------------------------------
    Public Function HeaderText(ByRef LocalUnits As String) As String
        If GlobalMod.EXE_Mode Then On Error Resume Next

        If CommonStrings.UnitsExist(LocalUnits) Then
            ' Units go on their own line in parentheses: "Flow" with "m3/s" gives "Flow" CrLf
            ' "(m3/s)". When CommonStrings.UnitsExist rejects LocalUnits, the bare header is
            ' returned.
            HeaderText = mvarHeaderText & vbCrLf & "(" & LocalUnits & ")"
        Else
            HeaderText = mvarHeaderText
        End If
    End Function

    Public Sub SetHeaderText(ByRef vdata As String)
        ' This is the only writer of the header. Until it is called, the header members build on
        ' Nothing, which concatenation treats as empty.
        mvarHeaderText = vdata
    End Sub
    Public ReadOnly Property HeaderNoUnits() As String
        Get
            HeaderNoUnits = mvarHeaderText
        End Get
    End Property
    ''' <summary>
    ''' This is the default property, so obj(units) gives this form, with a blank line between the
    ''' header and the units.
    ''' </summary>
    Default Public ReadOnly Property HeaderText2LineFeeds(ByVal LocalUnits As String) As String
        Get
            '-----------------------------------------------------------------------
            '   This function takes header text and appends the units, if
            '   present, to it, and returns the text + units.
            '-----------------------------------------------------------------------
            If GlobalMod.EXE_Mode Then On Error Resume Next

            If CommonStrings.UnitsExist(LocalUnits) Then
                HeaderText2LineFeeds = mvarHeaderText & vbCrLf & vbCrLf & "(" & LocalUnits & ")"
            Else
                HeaderText2LineFeeds = mvarHeaderText
            End If
        End Get
    End Property
    '---------------------------------------------------------
    'this is also very similar to the 2 lines above
    'it is the 3 line header text
    '---------------------------------------------------------
    Public ReadOnly Property HeaderText3Lines(ByVal LocalUnits As String) As String
        Get
            '-----------------------------------------------------------------------
            '   This function takes the header text and appends the units, if
            '   present, to it, and returns the text + units.
            '-----------------------------------------------------------------------
            'THIS FUNCTION FORMATS THEM IN THREE LINES AND RETURNS IT
            '---------------------------------------------------------
            If GlobalMod.EXE_Mode Then On Error Resume Next

            Dim line1, line2 As String
            ' SplitTextInTwo fills line1 and line2 through its arguments; the units, when present,
            ' form the third line.
            CommonStrings.SplitTextInTwo(mvarHeaderText, line1, line2)
            If CommonStrings.UnitsExist(LocalUnits) Then
                HeaderText3Lines = line1 & vbCrLf & line2 & vbCrLf & "(" & LocalUnits & ")"
            Else
                HeaderText3Lines = line1 & vbCrLf & line2
            End If
        End Get
    End Property
    Public OutputCtrlName As String
    Private mvarHeaderText As String
    Public VRText As String
    Public Description As String

    Public OutputCtrlNameENGLISH As String
    Public HeaderTextENGLISH As String
    Public VRTextENGLISH As String
    Public DescriptionTextENGLISH As String

    Public UsesUnits As Boolean
    Public UnitType As Integer

    'some of the output free floating objects need information
    'about the default object that carries units

    Public ObjType As Integer

    Public AppDefault As Integer
    Public CanBeSorted As Boolean
    Public InputType As Boolean
    Public TextOnlyOutput As Boolean
    Public OutputGroup As Integer
    Public JctType As Integer
    Public ArchiveTransient As OUTPUT.archivelevelEnum
    'used to assign fonts, select line tints, etc.
    Public SpecialOptions As Integer

    Public DisplayStatus As Integer    'numbers from OUTPUTDataSystem, possibly from dat file

    '*SHOULD* be used to decide that it is selected, but in latest release it wasn't being
    '   set properly.
    Public Selected As Boolean

End Class
