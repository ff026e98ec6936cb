' Saves and restores the workspace display preferences as "Key=value" lines, and keeps the INI's
' window layout, unit preferences, recent project list and recent fluid list up to date.
' SaveWorkspacePref and SaveWorkspaceSymbPref print to a file number the caller has already
' opened. WorkspacePrefRead and WorkspaceFlowSymbolRead read the same keys back through
' ReadWorkspaceLine, so the key text on both sides must match exactly. Update_INI_Data runs the
' INI write steps at exit, and Update_LastFileOnMenus shows the LastFile(1..4) list that
' Update_INI_LastFiles keeps in most-recent-first order. Option Compare Text makes every string
' comparison here case-insensitive, including the project path and fluid name matches.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports System.IO
Imports System.Math
Partial Module IOFILES


    ''' <summary>
    ''' Writes one "Key=value" line per preference to FileNum. Each key must match the key that
    ''' WorkspacePrefRead looks up, or that preference will not load.
    ''' </summary>
    Public Sub SaveWorkspacePref(ByRef FileNum As Integer)
        'Program requires that the section header for WorkspacePref records be saved before this sub is called using: PrintLine(FileNum, "WORKSPACEPREF")
        '           This allows already opened direct file to be read by SaveCompData sub vs. opening and closing files
        'Program is called with file open, but cannot exit with file open, so must use   On Error Resume Next
        If EXE_Mode Then On Error Resume Next

        ' Each color is stored as its OLE integer, so that WorkspacePrefRead can rebuild it with
        ' CInteger and ColorTranslator.FromOle.
        PrintLine(FileNum, "JunctionLabelColor=" & ColorTranslator.ToOle(WorkspacePref.JctLabelColor))
        PrintLine(FileNum, "PipeLabelColor=" & ColorTranslator.ToOle(WorkspacePref.PipeLabelColor))
        PrintLine(FileNum, "PipeColor=" & ColorTranslator.ToOle(WorkspacePref.PipeColor))
        PrintLine(FileNum, "SelectColor=" & ColorTranslator.ToOle(WorkspacePref.SelectColor))
        PrintLine(FileNum, "WorkspaceColor=" & ColorTranslator.ToOle(WorkspacePref.WorkspaceBaseColor))
        PrintLine(FileNum, "WorkspaceChildColor=" & ColorTranslator.ToOle(WorkspacePref.WorkspaceChildColor))
        PrintLine(FileNum, "WorkspaceGrandChildColor=" & ColorTranslator.ToOle(WorkspacePref.WorkspaceGrandChildColor))
        PrintLine(FileNum, "WorkspaceOptimizedColor=" & ColorTranslator.ToOle(WorkspacePref.WorkspaceOptimizedColor))
        PrintLine(FileNum, "WorkspaceGridColor=" & ColorTranslator.ToOle(WorkspacePref.GridColor))
        PrintLine(FileNum, "UndefinedColor=" & ColorTranslator.ToOle(WorkspacePref.UndefinedColor))
        PrintLine(FileNum, "ClosedJctColor=" & ColorTranslator.ToOle(WorkspacePref.ClosedJctColor))

        'save gridsize for old scheme in case of mixed systems
        PrintLine(FileNum, "GridSize=" & WorkspacePref.GridSizeIndex)

        ' ShowGrid goes through CBooleanWrite and is read back with CBoolean. Most other flags
        ' below use the Boolean's default text and are read back by plain assignment.
        PrintLine(FileNum, "GridShow=" & CBooleanWrite(WorkspacePref.ShowGrid))
        If WorkspacePref.ShowGrid Then
            PrintLine(FileNum, "GridLineStyle=" & WorkspacePref.GridLineStyle)
        Else
            ' When the grid is hidden, a negative line style is first clamped to 0 in
            ' WorkspacePref itself, so saving also changes the in-memory preference. For example,
            ' -1 becomes 0 and "GridLineStyle=0" is written. When the grid is shown, the value is
            ' written as it is, even if it is negative.
            If WorkspacePref.GridLineStyle < 0 Then
                WorkspacePref.GridLineStyle = 0
            End If
            PrintLine(FileNum, "GridLineStyle=" & WorkspacePref.GridLineStyle)
        End If
        ' SnapToGrid is written with default string conversion. The reader assigns the text back
        ' directly and relies on Option Strict Off to convert it.
        PrintLine(FileNum, "GridOn=" & WorkspacePref.SnapToGrid)


        PrintLine(FileNum, "Pipe Thickness=" & WorkspacePref.PipeLineThickness)
        PrintLine(FileNum, "Vary Thickness=" & WorkspacePref.VaryThickness)
        'Saving of current range settings
        Dim Param As String = "Thickness Parameters=" & CDecimalWrite(ToSTR(WorkspacePref.DiaThickValues(1, 1))) & ","         'The variable is declared in compdata.vb-- last changed 06/12/09
        Param = Param & CDecimalWrite(ToSTR(WorkspacePref.DiaThickValues(1, 2))) & ","      'DIMENSION WORKSPACEPREF.DiaThickValue(2,2) AS SINGLE
        Param = Param & CDecimalWrite(ToSTR(WorkspacePref.DiaThickValues(2, 1))) & ","
        Param = Param & CDecimalWrite(ToSTR(WorkspacePref.DiaThickValues(2, 2)))
        PrintLine(FileNum, Param)


        PrintLine(FileNum, "Thick Units=" & WorkspacePref.DiaThickUnits)

        PrintLine(FileNum, "Closed Pipe Style=" & WorkspacePref.ClosedPipeStyle)
        PrintLine(FileNum, "Junction Size=" & WorkspacePref.JunctionIconSize)

        ' The font is saved as four separate lines. ReadWorkspaceFont needs the name and size
        ' lines, and rebuilds the style from the bold and italic lines.
        PrintLine(FileNum, "Workspace Font Name=" & WorkspacePref.Font.Name)
        PrintLine(FileNum, "Workspace Font Size=" & CDecimalWrite(CStr(WorkspacePref.Font.Size)))
        PrintLine(FileNum, "Workspace Font Bold=" & WorkspacePref.Font.Bold)
        PrintLine(FileNum, "Workspace Font Italic=" & WorkspacePref.Font.Italic)
        ' The "Workspace Labels" line is written only when AllJctTypeObj exists. It holds "True"
        ' when labels are not at their default location, or the result of CheckAndSetIconColors(0)
        ' when IconIndex is 1 or less. In every other case no line is written. This key has spaces
        ' around "=", unlike the other keys.
        If AllJctTypeObj IsNot Nothing Then
            If Not AllJctTypeObj.WSLabelDefaultLocation Then
                PrintLine(FileNum, "Workspace Labels = " & "True")
            ElseIf AllJctTypeObj.IconIndex <= 1 Then
                PrintLine(FileNum, "Workspace Labels = " & AllJctTypeObj.CheckAndSetIconColors(0))
            End If
        End If
        PrintLine(FileNum, "Reverse CTRL=" & WorkspacePref.ReverseCTRL)
        PrintLine(FileNum, "Use Shift For Labels=" & WorkspacePref.UseShiftForLabelDrags)
        PrintLine(FileNum, "ShowNameNumber=" & WorkspacePref.ShowNameNum)
        PrintLine(FileNum, "JunctionLableLocation=" & WorkspacePref.JctLabelLoc)


        PrintLine(FileNum, "JunctionIconStyle=" & WorkspacePref.JctIconStyle)
        PrintLine(FileNum, "AutoIncPipe=" & WorkspacePref.AutoIncPipeLabel)
        PrintLine(FileNum, "AutoIncJct=" & WorkspacePref.AutoIncJctLabel)
        PrintLine(FileNum, "PipeArrow=" & WorkspacePref.ArrowsOnPipes)
        PrintLine(FileNum, "ReverseSelectBehavior=" & WorkspacePref.ReverseSelectBehavior)
        PrintLine(FileNum, "Popup=" & CBooleanWrite(WorkspacePref.Popup))
        PrintLine(FileNum, "AutoAdjust=" & CBooleanWrite(WorkspacePref.AutoAdjust))

        PrintLine(FileNum, "BackgroundPictureScaling=" & CDecimalWrite(ToSTR(WorkspacePref.BackgroundPictureScaling)))
        ' PipeDrawMode is stored under the key OrthogonalGridOnly, and WorkspacePrefRead maps that
        ' key back to PipeDrawMode.
        PrintLine(FileNum, "OrthogonalGridOnly=" & WorkspacePref.PipeDrawMode)

    End Sub
    ''' <summary>
    ''' Writes the flow, closed-object, transient and GSC symbol settings under the same open-file
    ''' precondition as SaveWorkspacePref. WorkspaceFlowSymbolRead reads them back by the same keys.
    ''' </summary>
    Public Sub SaveWorkspaceSymbPref(ByRef FileNum As Integer)
        'Program requires that the section header for WorkspacePref records be saved before this sub is called using: PrintLine(FileNum, "WORKSPACEPREF")
        '           This allows already opened direct file to be read by SaveCompData sub vs. opening and closing files
        'Program is called with file open, but cannot exit with file open, so must use   On Error Resume Next
        If EXE_Mode Then On Error Resume Next

        PrintLine(FileNum, "Use Flow Symbols=" & WorkspacePref.UseFlowSymbols)
        PrintLine(FileNum, "Inflow=" & WorkspacePref.InflowSymbol)
        PrintLine(FileNum, "Outflow=" & WorkspacePref.OutflowSymbol)
        PrintLine(FileNum, "Use Closed Symbols=" & WorkspacePref.UseClosedSymbols)
        PrintLine(FileNum, "Show Closed Jct Border=" & WorkspacePref.ShowClosedJctBorder)
        PrintLine(FileNum, "Pipes=" & WorkspacePref.ClosedPipeSymbol)
        PrintLine(FileNum, "Junctions=" & WorkspacePref.ClosedJctSymbol)
        PrintLine(FileNum, "Transient Data=" & WorkspacePref.TransientExistsSymbol)
        PrintLine(FileNum, "Transient Special Con=" & WorkspacePref.TransientSpecialConditionSymbol)
        PrintLine(FileNum, "GSC Variable=" & WorkspacePref.GSCVariable)
        PrintLine(FileNum, "GSC Goal=" & WorkspacePref.GSCGoal)
    End Sub

    ' Reads the workspace preferences SaveWorkspacePref writes (the lines of the section the
    ' reader has loaded). A missing line leaves its preference as it is; with AllRequired set, the
    ' first missing line ends the read, its name in ErrLocation.
    Public Sub WorkspacePrefRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
        Dim Value As String = ""
        Dim Parts() As String

        ' Each line has the same shape: when ReadWorkspaceLine finds the key, the value is
        ' converted and stored. Otherwise the single-line Else runs "If AllRequired Then Exit
        ' Sub", where any nonzero AllRequired counts as True.
        If ReadWorkspaceLine("JunctionLabelColor", Value, AllRequired, ErrLocation) Then WorkspacePref.JctLabelColor = ColorTranslator.FromOle(CInteger(Value)) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("PipeLabelColor", Value, AllRequired, ErrLocation) Then WorkspacePref.PipeLabelColor = ColorTranslator.FromOle(CInteger(Value)) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("PipeColor", Value, AllRequired, ErrLocation) Then WorkspacePref.PipeColor = ColorTranslator.FromOle(CInteger(Value)) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("SelectColor", Value, AllRequired, ErrLocation) Then WorkspacePref.SelectColor = ColorTranslator.FromOle(CInteger(Value)) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("WorkspaceColor", Value, AllRequired, ErrLocation) Then WorkspacePref.WorkspaceBaseColor = ColorTranslator.FromOle(CInteger(Value)) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("WorkspaceChildColor", Value, AllRequired, ErrLocation) Then WorkspacePref.WorkspaceChildColor = ColorTranslator.FromOle(CInteger(Value)) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("WorkspaceGrandChildColor", Value, AllRequired, ErrLocation) Then WorkspacePref.WorkspaceGrandChildColor = ColorTranslator.FromOle(CInteger(Value)) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("WorkspaceOptimizedColor", Value, AllRequired, ErrLocation) Then WorkspacePref.WorkspaceOptimizedColor = ColorTranslator.FromOle(CInteger(Value)) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("WorkspaceGridColor", Value, AllRequired, ErrLocation) Then WorkspacePref.GridColor = ColorTranslator.FromOle(CInteger(Value)) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("UndefinedColor", Value, AllRequired, ErrLocation) Then WorkspacePref.UndefinedColor = ColorTranslator.FromOle(CInteger(Value)) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("ClosedJctColor", Value, AllRequired, ErrLocation) Then WorkspacePref.ClosedJctColor = ColorTranslator.FromOle(CInteger(Value)) Else If AllRequired Then Exit Sub
        ' GridSize is read into GridSizeIndex, which is the same field SaveWorkspacePref writes
        ' under this key.
        If ReadWorkspaceLine("GridSize", Value, AllRequired, ErrLocation) Then WorkspacePref.GridSizeIndex = CInteger(Value) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("GridShow", Value, AllRequired, ErrLocation) Then WorkspacePref.ShowGrid = CBoolean(Value) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("GridLineStyle", Value, AllRequired, ErrLocation) Then WorkspacePref.GridLineStyle = CInteger(Value) Else If AllRequired Then Exit Sub
        ' From here on, several values are assigned as raw text. Option Strict Off converts them
        ' implicitly to each field's type, and text that cannot convert raises an error that this
        ' sub does not handle.
        If ReadWorkspaceLine("GridOn", Value, AllRequired, ErrLocation) Then WorkspacePref.SnapToGrid = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Pipe Thickness", Value, AllRequired, ErrLocation) Then WorkspacePref.PipeLineThickness = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Vary Thickness", Value, AllRequired, ErrLocation) Then WorkspacePref.VaryThickness = Value Else If AllRequired Then Exit Sub
        ' A found line with fewer than four comma parts leaves all four DiaThickValues unchanged,
        ' yet still counts as found. For example, "0.5,1,2,4" sets (1,1)=0.5, (1,2)=1, (2,1)=2 and
        ' (2,2)=4.
        If ReadWorkspaceLine("Thickness Parameters", Value, AllRequired, ErrLocation) Then
            Parts = Value.Split(","c)
            If Parts.Length >= 4 Then
                WorkspacePref.DiaThickValues(1, 1) = CSingle(Parts(0))
                WorkspacePref.DiaThickValues(1, 2) = CSingle(Parts(1))
                WorkspacePref.DiaThickValues(2, 1) = CSingle(Parts(2))
                WorkspacePref.DiaThickValues(2, 2) = CSingle(Parts(3))
            End If
        ElseIf AllRequired Then
            Exit Sub
        End If
        If ReadWorkspaceLine("Thick Units", Value, AllRequired, ErrLocation) Then WorkspacePref.DiaThickUnits = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Closed Pipe Style", Value, AllRequired, ErrLocation) Then WorkspacePref.ClosedPipeStyle = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Junction Size", Value, AllRequired, ErrLocation) Then WorkspacePref.JunctionIconSize = Value Else If AllRequired Then Exit Sub
        ' The font read does not take part in the early exit: ReadWorkspaceFont returns nothing,
        ' so reading goes on with "Reverse CTRL" even when font lines are missing. A missing font
        ' line still sets ErrLocation when AllRequired is nonzero, and later found lines do not
        ' clear it.
        ReadWorkspaceFont(AllRequired, ErrLocation)
        If ReadWorkspaceLine("Reverse CTRL", Value, AllRequired, ErrLocation) Then WorkspacePref.ReverseCTRL = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Use Shift For Labels", Value, AllRequired, ErrLocation) Then WorkspacePref.UseShiftForLabelDrags = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("ShowNameNumber", Value, AllRequired, ErrLocation) Then WorkspacePref.ShowNameNum = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("JunctionLableLocation", Value, AllRequired, ErrLocation) Then WorkspacePref.JctLabelLoc = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("JunctionIconStyle", Value, AllRequired, ErrLocation) Then WorkspacePref.JctIconStyle = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("AutoIncPipe", Value, AllRequired, ErrLocation) Then WorkspacePref.AutoIncPipeLabel = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("AutoIncJct", Value, AllRequired, ErrLocation) Then WorkspacePref.AutoIncJctLabel = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("PipeArrow", Value, AllRequired, ErrLocation) Then WorkspacePref.ArrowsOnPipes = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("ReverseSelectBehavior", Value, AllRequired, ErrLocation) Then WorkspacePref.ReverseSelectBehavior = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Popup", Value, AllRequired, ErrLocation) Then WorkspacePref.Popup = CBoolean(Value) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("AutoAdjust", Value, AllRequired, ErrLocation) Then WorkspacePref.AutoAdjust = CBoolean(Value) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("BackgroundPictureScaling", Value, AllRequired, ErrLocation) Then WorkspacePref.BackgroundPictureScaling = CSingle(Value) Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("OrthogonalGridOnly", Value, AllRequired, ErrLocation) Then WorkspacePref.PipeDrawMode = Value Else If AllRequired Then Exit Sub
    End Sub

    ' The workspace font from its name, size, bold and italic lines; the font stays as it is
    ' unless the name and size are both there.
    Private Sub ReadWorkspaceFont(ByVal AllRequired As Integer, ByRef ErrLocation As String)
        ' AllRequired is ByVal here. ErrLocation is still set for a missing key through
        ' ReadWorkspaceLine.
        Dim FontName As String = ""
        Dim SizeText As String = ""
        Dim Value As String = ""
        Dim Style As FontStyle = FontStyle.Regular
        ' A missing name or size ends the sub before the font is touched. A missing bold or italic
        ' line only leaves that style flag off.
        If Not ReadWorkspaceLine("Workspace Font Name", FontName, AllRequired, ErrLocation) Then Exit Sub
        If Not ReadWorkspaceLine("Workspace Font Size", SizeText, AllRequired, ErrLocation) Then Exit Sub
        ' Style flags are combined with Or. If both lines read True, the style is Bold Or Italic;
        ' if neither line is found, it stays Regular.
        If ReadWorkspaceLine("Workspace Font Bold", Value, AllRequired, ErrLocation) AndAlso CBoolean(Value) Then Style = Style Or FontStyle.Bold
        If ReadWorkspaceLine("Workspace Font Italic", Value, AllRequired, ErrLocation) AndAlso CBoolean(Value) Then Style = Style Or FontStyle.Italic
        ' A failure in CSingle or in the Font constructor is logged, and the previous
        ' WorkspacePref.Font is kept.
        Try
            WorkspacePref.Font = New Font(FontName, CSingle(SizeText), Style)
        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub

    ' Reads the flow and closed-object symbol lines SaveWorkspaceSymbPref writes, as
    ' WorkspacePrefRead does.
    Public Sub WorkspaceFlowSymbolRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
        ' Follows the same found-or-exit pattern as WorkspacePrefRead. Every value is assigned as
        ' raw text and converted implicitly to its field's type.
        Dim Value As String = ""
        If ReadWorkspaceLine("Use Flow Symbols", Value, AllRequired, ErrLocation) Then WorkspacePref.UseFlowSymbols = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Inflow", Value, AllRequired, ErrLocation) Then WorkspacePref.InflowSymbol = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Outflow", Value, AllRequired, ErrLocation) Then WorkspacePref.OutflowSymbol = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Use Closed Symbols", Value, AllRequired, ErrLocation) Then WorkspacePref.UseClosedSymbols = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Show Closed Jct Border", Value, AllRequired, ErrLocation) Then WorkspacePref.ShowClosedJctBorder = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Pipes", Value, AllRequired, ErrLocation) Then WorkspacePref.ClosedPipeSymbol = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Junctions", Value, AllRequired, ErrLocation) Then WorkspacePref.ClosedJctSymbol = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Transient Data", Value, AllRequired, ErrLocation) Then WorkspacePref.TransientExistsSymbol = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("Transient Special Con", Value, AllRequired, ErrLocation) Then WorkspacePref.TransientSpecialConditionSymbol = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("GSC Variable", Value, AllRequired, ErrLocation) Then WorkspacePref.GSCVariable = Value Else If AllRequired Then Exit Sub
        If ReadWorkspaceLine("GSC Goal", Value, AllRequired, ErrLocation) Then WorkspacePref.GSCGoal = Value Else If AllRequired Then Exit Sub
    End Sub

    ' Writes the [Layout] section Read_INI_Layout reads: the main window's state and bounds in
    ' pixels (MDI LAYOUT), then each work window's state and bounds in twips.
    Public Sub Write_INI_Layout()
        Dim Lines As New List(Of String)
        ' Keys(0) is the main window. Keys(1) to Keys(5) line up with the index k that is passed
        ' to GetPrimaryForm.
        Dim Keys() As String = {"MDI LAYOUT", "WS LAYOUT", "MD LAYOUT", "OP LAYOUT", "GR LAYOUT", "VR LAYOUT"}
        Dim WindowForm As System.Windows.Forms.Form = Nothing
        Dim k As Integer

        If EXE_Mode Then On Error Resume Next

        ' The old section is deleted and the new one is appended to the end of the INI file, so
        ' the Layout section moves to the end instead of being rewritten in place.
        Delete_INI_Section("Layout")
        Lines.Add("[Layout]")
        For k = 0 To 5
            If k = 0 Then
                With FORMMDI
                    ' Main window values are written as raw pixel integers, with WindowState as
                    ' its enum number. They are not converted to twips, unlike the other windows.
                    Lines.Add(Keys(k) & "=" & CInt(.WindowState) & "," & .Left & "," & .Top & "," & .Width & "," & .Height)
                End With
            Else
                Call GetPrimaryForm(k, WindowForm)
                ' When GetPrimaryForm returns Nothing, no line is written for that key, so the
                ' reader must allow keys to be missing.
                If WindowForm IsNot Nothing Then
                    With WindowForm
                        ' Left and Width are converted with the X conversion and Top and Height
                        ' with the Y conversion, then formatted through ToSTR and CDecimalWrite.
                        Lines.Add(Keys(k) & "=" & CInt(.WindowState) & "," & CDecimalWrite(ToSTR(ConvertPixelsToTwipsX(.Left))) & "," & CDecimalWrite(ToSTR(ConvertPixelsToTwipsY(.Top))) & "," & CDecimalWrite(ToSTR(ConvertPixelsToTwipsX(.Width))) & "," & CDecimalWrite(ToSTR(ConvertPixelsToTwipsY(.Height))))
                    End With
                End If
            End If
        Next k
        ' A final line holding a single space closes the section before the next one appended.
        Lines.Add(" ")
        ' File.AppendAllLines creates the INI file if it does not exist yet.
        IO.File.AppendAllLines(INI_FileName, Lines)
    End Sub

    ''' <summary>
    ''' Looks up Key with GetInputLine, where a LineNum of 0 means the key was not found. Only in
    ''' that case, and only when AllRequired is nonzero, GetInputLine's not-found text is copied
    ''' into ErrLocation. Otherwise ErrLocation is left as it was. The return value is True exactly
    ''' when the key was found.
    ''' </summary>
    Private Function ReadWorkspaceLine(ByVal Key As String, ByRef Value As String, ByVal AllRequired As Integer, ByRef ErrLocation As String) As Boolean
        Dim LineNum As Integer = 0
        Dim NotFound As String = ""
        GetInputLine(Key, LineNum, Value, NotFound)
        If LineNum = 0 And AllRequired <> 0 Then ErrLocation = NotFound
        Return LineNum > 0
    End Function

    Public Sub UnitPrefRead(ByRef AllRequired As Integer, ByRef ErrLocation As String, Optional ByVal OnlyResetIfSameUnitSystem As Boolean = False)
        '----------------------------------------------------------------------------------------------------------------------
        '   This sub reads the arrow.ini entries
        '       SUPPORTED FROM C1COMMAND toolbars
        '           Unit System
        '           Preferred units
        '           Unit Configuration
        '----------------------------------------------------------------------------------------------------------------------

        Dim iError As Integer = 0
        Dim sInput As String
        ' ErrLocation is cleared first. Each GetInputLine call below takes ErrLocation as its
        ' not-found output, so a missing key can overwrite it.
        ErrLocation = ""

        'First remove any custom units --- then read in
        'THESE ARE DEFINED IN UNITS.VB
        RemoveAllCustomUnits()
        ' Custom units are cleared and reloaded before any preferred unit is checked against its
        ' family below.
        ReadCustomUnits(ErrLocation)

        GetInputLine("Unit System", iError, sInput, ErrLocation)
        ' This mixes a Boolean with an Integer, so it is a bitwise And on numbers. A missing key
        ' gives True, which is -1, and -1 And 1 is 1, so the sub exits. A found key gives 0 And
        ' AllRequired, which is 0, so reading goes on.
        If (iError = 0 And AllRequired) Then Exit Sub
        ' In same-system mode nothing is assigned. Reading goes on only when the stored unit
        ' system is present and equals the current one. A missing line also counts as a mismatch
        ' and ends the read with this message.
        If OnlyResetIfSameUnitSystem Then
            If iError > 0 And ParameterData.UnitSystem = CommonNumbers.CInteger(sInput) Then
                'OK continue reading variables (as Unit system is same, units can be retained)
            Else
                ErrLocation = "Unit System does not match"
                Exit Sub
            End If
        Else
            ' In normal mode a present line replaces the current unit system, and a missing line
            ' keeps it.
            If iError > 0 Then ParameterData.UnitSystem = CommonNumbers.CInteger(sInput)
        End If

        GetInputLine("SI Defaults", iError, sInput, ErrLocation)
        If (iError = 0 And AllRequired) Then Exit Sub
        If OnlyResetIfSameUnitSystem Then
            ' SI Defaults follows the same rule as Unit System: in same-system mode it must be
            ' present and equal to the current value, otherwise the read stops.
            If (iError > 0 And ParameterData.SIDefault = CommonNumbers.CBoolean(sInput)) Then
                'SI default must match
            Else
                ErrLocation = "SI default does not match"
                Exit Sub
            End If
        Else
            If (iError > 0) Then ParameterData.SIDefault = CommonNumbers.CBoolean(sInput)
        End If

        GetInputLine("Preferred Units", iError, sInput, ErrLocation)
        If (iError = 0 And AllRequired) Then Exit Sub
        Dim x As Integer, i As Integer, num As Integer
        If iError > 0 Then
            ' 41 entries cover unit families 0 to 40. ErrLocation is labelled "Preferred Units"
            ' before the parse, and it keeps that label unless a later step changes it.
            num = 41
            ErrLocation = "Preferred Units"

            GetStringArray(sInput, 0, num, ParameterData.PreferredUnits, x, ErrLocation)
            For i = 0 To 40
                ' Or does not short-circuit, so both checks always run. An entry outside its
                ' family, or one whose unit index is 0 or less, is replaced by the default unit
                ' for that family in the current unit system.
                If IsUnitsInFamily(i, ParameterData.PreferredUnits(i)) = False Or GetUnitIndex(i, ParameterData.PreferredUnits(i)) <= 0 Then
                    ParameterData.PreferredUnits(i) = GetDefaultUnits(i, ParameterData.UnitSystem)
                End If
            Next i 'unit family
        End If

        ' The unit configuration is read whenever the code gets this far, even if the Preferred
        ' Units line was missing while AllRequired was zero.
        ReadUnitConfig(ErrLocation)

        ' Not on an Integer is bitwise. When AllRequired is 0, Not gives -1, which is True, so a
        ' lenient read reports no error location.
        If Not AllRequired Then
            ErrLocation = ""
        End If

    End Sub
    ''' <summary>
    ''' Applies only the unit preferences stored in the INI file, and only when they were saved
    ''' under the current unit system and SI default.
    ''' </summary>
    Public Sub LoadUserUnitPrefOnly()
        'loads units from .INI file if user preference has change them
        'no units file read during compute, just .INI

        Dim ErrLocation As String = "Opening " & INI_FileName
        Dim AllRequired As Integer
        ' The INI file is opened shared for input. It stays open through the header search and
        ' UnitPrefRead, and is closed on both exit paths.
        Dim inifNum As Integer = FreeFile()
        FileOpen(inifNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'first find general preference section
        'add for entries like BACKUP DATA BASE FILE (OPTIONAL)
        Dim hdrItem As Integer, hdr As String
        Dim db As CDatabaseObject = DatabaseObj(1) 'use base datbase object
        ' The section header comes from index 8 of the base database object, DatabaseObj(1).
        hdr = db.GetDBSectionHeader(8)

        LoadHeadingData(inifNum, hdr, hdrItem)

        ' A hdrItem of 0 means the section header was not found, so the file is closed and no unit
        ' settings are read.
        If hdrItem = 0 Then

            FileClose(inifNum)
            Exit Sub

        End If

        'read and set unit parameter
        AllRequired = 0
        ' With AllRequired set to 0, missing lines are skipped. True means units are applied only
        ' when the stored unit system and SI default equal the current ones.
        UnitPrefRead(AllRequired, ErrLocation, True)

        FileClose(inifNum)

    End Sub

    Public Sub Update_INI_Data() '(Catches all changes to preferences not written right away

        'used to update data in INI file when user exits
        'i.e. on exit
        If EXE_Mode Then On Error Resume Next

        ' In EXE mode, On Error Resume Next means an error in one step does not stop the steps
        ' after it.
        Write_INI_LastFiles() 'JUST UPDATED LAST FILE LIST
        ' The recent fluid list is refreshed from the project's fluids before it is written, so
        ' the saved list includes them.
        UpdateRecentFluidList() 'RECENT SET FLUIDS
        Write_INI_RecentFulids()

        Write_INI_GeneralPref()         'UPDATE GENERAL PREFERENCE INFORMATION
        Write_INI_Primary()    'UPDATE PRIMARY DATABASE NAME IN ARROW.INI

        ' The window layout is saved only when the "save window positions on exit" menu item is
        ' checked.
        If FORMMenus.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Checked Then Write_INI_Layout() 'Window Position on Exit

        Write_INI_LastProtection()

    End Sub
    Public Sub Update_INI_LastFiles()

        'update last file list
        'NOTE: This should only be called at "save" operation, not "save as" which only is read if opened (not called
        'otherwise in sub USE INI SAVE  instead

        If EXE_Mode Then On Error Resume Next

        ' An untitled project never enters the recent list.
        If ProjectPathName = "Untitled" Then Exit Sub

        Dim i As Integer
        Dim k As Integer = 1
        ' Finds k, the slot that already holds ProjectPathName, or leaves k at 5 if the path is
        ' not in the list. The comparison ignores case because of Option Compare Text.
        Do
            If LastFile(k) <> ProjectPathName Then
                k = k + 1
            Else
                Exit Do
            End If
        Loop Until k > 4

        ' The path is new, so slots 1 to 3 move down by one and the old slot 4 is dropped. For
        ' example, A,B,C,D with new project E becomes E,A,B,C. Empty slots are not copied down.
        If k > 4 Then
            If Len(LastFile(3)) > 0 Then LastFile(4) = LastFile(3)
            If Len(LastFile(2)) > 0 Then LastFile(3) = LastFile(2)
            If Len(LastFile(1)) > 0 Then LastFile(2) = LastFile(1)
        Else
            ' The path was found at slot k, so the slots above it move down by one and overwrite
            ' slot k. For example, A,B,C,D with project C (k=3) becomes C,A,B,D.
            For i = k - 1 To 1 Step -1
                If Len(LastFile(i)) > 0 Then LastFile(i + 1) = LastFile(i)
            Next i
        End If

        LastFile(1) = ProjectPathName

    End Sub


    ''' <summary>
    ''' For each liquid project fluid, moves or adds its entry at slot 1 of RecentFluidList, which
    ''' is kept most-recent-first. Index 0 of the list is not used.
    ''' </summary>
    Friend Sub UpdateRecentFluidList()
        'this sub - updates the most current fluid list to all visible documents
        Try
            Dim Name As String, Index As Integer, i As Integer

            If SystemData.NumberOfProjectFluids > 0 Then

                For i = 1 To SystemData.NumberOfProjectFluids
                    ' Fluids of any type other than liquid are skipped.
                    If Not SystemData.ProjectFluid(i).FluidType = FluidTypeEnum.FLTypeLiq Then Continue For


                    ' The name with commas removed is used both for matching and for storing, so
                    ' lookups compare the cleaned name.
                    Name = RemoveFluidComma(SystemData.ProjectFluid(i).FluidName)
                    '--------------------------   FIND IF NAME ALREADY EXISTS
                    Index = 0
                    Dim j As Integer
                    For j = 1 To NumRecentFluids
                        If RecentFluidList(j).Name = Name Then
                            Index = j
                            GoTo NameExists
                        End If
                    Next j
NameExists:
                    If Index = 0 Then
                        '----------- ADD NAME TO LIST OF RECENT TABS
                        NumRecentFluids = NumRecentFluids + 1
                        ' When the list is full, the count stays at MaxRecentFluids, so Index is
                        ' the last slot and that entry is overwritten by the shift below. For
                        ' example, with a maximum of 5 and 5 entries, a new fluid moves slots 1 to
                        ' 4 into 2 to 5, and the old slot 5 is lost.
                        If NumRecentFluids > MaxRecentFluids Then NumRecentFluids = MaxRecentFluids
                        ' ReDim Preserve sets the upper bound to the new count and keeps the
                        ' existing entries.
                        ReDim Preserve RecentFluidList(NumRecentFluids)
                        Index = NumRecentFluids
                    End If

                    '---------------------------------  UPDATE DATA OF EXISTING OR NEW ITEM
                    For j = Index - 1 To 1 Step -1
                        ' Each entry above Index moves down one slot, overwriting slot Index. For
                        ' example, a fluid already at slot 3 moves slots 1 and 2 into 2 and 3, and
                        ' is then written at slot 1.
                        RecentFluidList(j + 1).Name = RecentFluidList(j).Name
                        RecentFluidList(j + 1).Pressure = RecentFluidList(j).Pressure
                        RecentFluidList(j + 1).PressureUnits = RecentFluidList(j).PressureUnits
                        RecentFluidList(j + 1).Temperature = RecentFluidList(j).Temperature
                        RecentFluidList(j + 1).TemperatureUnits = RecentFluidList(j).TemperatureUnits
                        RecentFluidList(j + 1).FluidString = RecentFluidList(j).FluidString
                    Next j

                    ' Slot 1 gets the system-wide pressure and temperature from SystemData, not
                    ' values specific to this fluid, so every fluid in one call gets the same
                    ' conditions. Any exception ends the update silently and can leave the list
                    ' partly shifted.
                    RecentFluidList(1).Name = Name
                    RecentFluidList(1).Pressure = SystemData.Pressure
                    RecentFluidList(1).PressureUnits = SystemData.PressureUnits
                    RecentFluidList(1).Temperature = SystemData.Temperature
                    RecentFluidList(1).TemperatureUnits = SystemData.TemperatureUnits

                    '------Name Violation being Passed To Set String
                    RecentFluidList(1).FluidString = SystemData.ProjectFluid(i).BuildData(False)

                Next i
            End If

        Catch ex As Exception

        End Try

    End Sub
    Public Sub Update_LastFileOnMenus()
        Dim tempDir As String, tempFile As String, tempDrive As String
        Dim i As Integer, MaxLength As Integer
        Dim s As String
        Dim tempstring As String
        ' The folder separator of this system ("\" on Windows).
        Dim S_LOCAL As String = Path.DirectorySeparatorChar

        MaxLength = 50
        tempDrive = Path.GetPathRoot(ProjectDir)
        ' Slots 1 to 4 map one-to-one onto tb_File_Previous1 to tb_File_Previous4. An empty slot
        ' leaves its menu item exactly as it was, and nothing here hides it.
        For i = 1 To 4
            If Len(LastFile(i)) > 0 Then
                tempDir = Path.GetDirectoryName(LastFile(i))
                tempFile = Path.GetFileName(LastFile(i))
                s = Path.GetPathRoot(LastFile(i))

                ' The displayed path is shortened to at most 50 characters. The tooltip holds the
                ' full directory with a trailing separator.
                tempstring = TrimFileName(tempDir & S_LOCAL & tempFile, MaxLength)

                Select Case i
                    Case 1
                        ' The "&" before the slot number makes that digit the menu access key, as
                        ' in "&2 " followed by the shortened path. UserData holds the same text as
                        ' the caption.
                        FORMMenus.tb_File_Previous1.Text = "&" & ToSTR(i) & " " & tempstring
                        FORMMenus.tb_File_Previous1.UserData = "&" & ToSTR(i) & " " & tempstring
                        FORMMenus.tb_File_Previous1.Visible = True
                        FORMMenus.tb_File_Previous1.ToolTipText = tempDir & S_LOCAL
                    Case 2
                        FORMMenus.tb_File_Previous2.Text = "&" & ToSTR(i) & " " & tempstring
                        FORMMenus.tb_File_Previous2.UserData = "&" & ToSTR(i) & " " & tempstring
                        FORMMenus.tb_File_Previous2.Visible = True
                        FORMMenus.tb_File_Previous2.ToolTipText = tempDir & S_LOCAL
                    Case 3
                        FORMMenus.tb_File_Previous3.Text = "&" & ToSTR(i) & " " & tempstring
                        FORMMenus.tb_File_Previous3.UserData = "&" & ToSTR(i) & " " & tempstring
                        FORMMenus.tb_File_Previous3.Visible = True
                        FORMMenus.tb_File_Previous3.ToolTipText = tempDir & S_LOCAL
                    Case 4
                        FORMMenus.tb_File_Previous4.Text = "&" & ToSTR(i) & " " & tempstring
                        FORMMenus.tb_File_Previous4.UserData = "&" & ToSTR(i) & " " & tempstring
                        FORMMenus.tb_File_Previous4.Visible = True
                        FORMMenus.tb_File_Previous4.ToolTipText = tempDir & S_LOCAL
                End Select


            End If
        Next i

    End Sub

End Module
