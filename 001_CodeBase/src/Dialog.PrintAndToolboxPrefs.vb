' Writes three groups of preference lines to a file the caller has already opened: page settings
' for five print page configurations, the current graph format, and the toolbox layout. Each sub
' takes the caller's file number and emits key=value lines through PrintLine. None of them opens
' or closes the file. The print page and graph groups each end with a line holding one space. In
' print page text values, commas become ChrW(20) and CR LF pairs become ChrW(21), so a value
' cannot break the comma list or the line, and the original text returns only if those characters
' are mapped back.
Option Strict Off
Option Explicit On

Imports ArrowGlobals.Structures
Imports VB = Microsoft.VisualBasic
Imports ArrowGlobals
Imports ArrowGlobals.Constants
Imports CodeBase.ObjectStructures

Module Dialog
    ''' <summary>
    ''' Each line is a key, then a literal 0 field, then the values of entries 1 to 5 in order, so
    ''' entry n is field n after the key. An empty print page config still writes its slot, giving
    ''' adjacent commas.
    ''' </summary>
    Public Sub SavePrintPageConfig(ByVal FileNum As Integer)
        ' **********************************************************************
        '
        ' Date       Function
        ' 9/26/2011  SavePrintPageConfig - This function saves the print page configurations
        '
        '
        ' **********************************************************************
        Dim i As Integer
        ' If a statement raises an error, for example Replace called on a text field that is
        ' Nothing, execution moves on to the next PrintLine and that key's line is not written at
        ' all.
        On Error Resume Next

        ' Each font is turned into text by FontToString first, and the comma and line-break swaps
        ' are applied to that text, because a font description may itself contain commas.
        PrintLine(FileNum, "BoxFont=0," & FontToString(PrintPageConfigs(1).BoxFont).Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)) & "," & FontToString(PrintPageConfigs(2).BoxFont).Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)) & "," & FontToString(PrintPageConfigs(3).BoxFont).Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)) & "," & FontToString(PrintPageConfigs(4).BoxFont).Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)) & "," & FontToString(PrintPageConfigs(5).BoxFont).Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)))
        PrintLine(FileNum, "BoxHeight=0," & CStr(PrintPageConfigs(1).BoxHeight) & "," & CStr(PrintPageConfigs(2).BoxHeight) & "," & CStr(PrintPageConfigs(3).BoxHeight) & "," & CStr(PrintPageConfigs(4).BoxHeight) & "," & CStr(PrintPageConfigs(5).BoxHeight))
        PrintLine(FileNum, "BoxMiddleText=0," & PrintPageConfigs(1).BoxMiddleText.Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)) & "," & PrintPageConfigs(2).BoxMiddleText.Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)) & "," & PrintPageConfigs(3).BoxMiddleText.Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)) & "," & PrintPageConfigs(4).BoxMiddleText.Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)) & "," & PrintPageConfigs(5).BoxMiddleText.Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)))
        PrintLine(FileNum, "BoxPosition=0," & CStr(PrintPageConfigs(1).BoxPosition) & "," & CStr(PrintPageConfigs(2).BoxPosition) & "," & CStr(PrintPageConfigs(3).BoxPosition) & "," & CStr(PrintPageConfigs(4).BoxPosition) & "," & CStr(PrintPageConfigs(5).BoxPosition))
        PrintLine(FileNum, "ImagePath=0," & PrintPageConfigs(1).ImagePath.Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)) & "," & PrintPageConfigs(2).ImagePath.Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)) & "," & PrintPageConfigs(3).ImagePath.Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)) & "," & PrintPageConfigs(4).ImagePath.Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)) & "," & PrintPageConfigs(5).ImagePath.Replace(",", ChrW(20)).Replace(vbCrLf, ChrW(21)))
        PrintLine(FileNum, "Landscape=0," & CStr(PrintPageConfigs(1).Landscape) & "," & CStr(PrintPageConfigs(2).Landscape) & "," & CStr(PrintPageConfigs(3).Landscape) & "," & CStr(PrintPageConfigs(4).Landscape) & "," & CStr(PrintPageConfigs(5).Landscape))
        ' Colors are stored as OLE color integers, which put red in the low byte, so pure red is
        ' written as 255 rather than as an ARGB value.
        PrintLine(FileNum, "LineColor=0," & CStr(ColorTranslator.ToOle(PrintPageConfigs(1).LineColor)) & "," & CStr(ColorTranslator.ToOle(PrintPageConfigs(2).LineColor)) & "," & CStr(ColorTranslator.ToOle(PrintPageConfigs(3).LineColor)) & "," & CStr(ColorTranslator.ToOle(PrintPageConfigs(4).LineColor)) & "," & CStr(ColorTranslator.ToOle(PrintPageConfigs(5).LineColor)))
        PrintLine(FileNum, "LineStyle=0," & CStr(PrintPageConfigs(1).LineStyle) & "," & CStr(PrintPageConfigs(2).LineStyle) & "," & CStr(PrintPageConfigs(3).LineStyle) & "," & CStr(PrintPageConfigs(4).LineStyle) & "," & CStr(PrintPageConfigs(5).LineStyle))
        PrintLine(FileNum, "LineWidth=0," & CStr(PrintPageConfigs(1).LineWidth) & "," & CStr(PrintPageConfigs(2).LineWidth) & "," & CStr(PrintPageConfigs(3).LineWidth) & "," & CStr(PrintPageConfigs(4).LineWidth) & "," & CStr(PrintPageConfigs(5).LineWidth))
        ' Each margin is converted with CStr and the text is then passed through CDecimalWrite
        ' before writing. The same is done for all four margin keys.
        PrintLine(FileNum, "marginBottom=0," & CDecimalWrite(CStr(PrintPageConfigs(1).marginBottom)) & "," & CDecimalWrite(CStr(PrintPageConfigs(2).marginBottom)) & "," & CDecimalWrite(CStr(PrintPageConfigs(3).marginBottom)) & "," & CDecimalWrite(CStr(PrintPageConfigs(4).marginBottom)) & "," & CDecimalWrite(CStr(PrintPageConfigs(5).marginBottom)))
        PrintLine(FileNum, "marginLeft=0," & CDecimalWrite(CStr(PrintPageConfigs(1).marginLeft)) & "," & CDecimalWrite(CStr(PrintPageConfigs(2).marginLeft)) & "," & CDecimalWrite(CStr(PrintPageConfigs(3).marginLeft)) & "," & CDecimalWrite(CStr(PrintPageConfigs(4).marginLeft)) & "," & CDecimalWrite(CStr(PrintPageConfigs(5).marginLeft)))
        PrintLine(FileNum, "marginRight=0," & CDecimalWrite(CStr(PrintPageConfigs(1).marginRight)) & "," & CDecimalWrite(CStr(PrintPageConfigs(2).marginRight)) & "," & CDecimalWrite(CStr(PrintPageConfigs(3).marginRight)) & "," & CDecimalWrite(CStr(PrintPageConfigs(4).marginRight)) & "," & CDecimalWrite(CStr(PrintPageConfigs(5).marginRight)))
        PrintLine(FileNum, "marginTop=0," & CDecimalWrite(CStr(PrintPageConfigs(1).marginTop)) & "," & CDecimalWrite(CStr(PrintPageConfigs(2).marginTop)) & "," & CDecimalWrite(CStr(PrintPageConfigs(3).marginTop)) & "," & CDecimalWrite(CStr(PrintPageConfigs(4).marginTop)) & "," & CDecimalWrite(CStr(PrintPageConfigs(5).marginTop)))
        PrintLine(FileNum, "Scaling=0," & CStr(PrintPageConfigs(1).Scaling) & "," & CStr(PrintPageConfigs(2).Scaling) & "," & CStr(PrintPageConfigs(3).Scaling) & "," & CStr(PrintPageConfigs(4).Scaling) & "," & CStr(PrintPageConfigs(5).Scaling))
        PrintLine(FileNum, "StretchImage=0," & CStr(PrintPageConfigs(1).StretchImage) & "," & CStr(PrintPageConfigs(2).StretchImage) & "," & CStr(PrintPageConfigs(3).StretchImage) & "," & CStr(PrintPageConfigs(4).StretchImage) & "," & CStr(PrintPageConfigs(5).StretchImage))
        PrintLine(FileNum, "PaperKind=0," & CStr(PrintPageConfigs(1).PaperKind) & "," & CStr(PrintPageConfigs(2).PaperKind) & "," & CStr(PrintPageConfigs(3).PaperKind) & "," & CStr(PrintPageConfigs(4).PaperKind) & "," & CStr(PrintPageConfigs(5).PaperKind))
        ' Blank separator line written after the print page block.
        PrintLine(FileNum, " ")
    End Sub

    ''' <summary>
    ''' Writes CurrentGraphFormat as a single value. The key text includes a space before the equals
    ''' sign, so anything matching this key has to include that space.
    ''' </summary>
    Public Sub SaveGraphConfig(ByVal FileNum As Integer)
        ' **********************************************************************
        '
        ' Date       Function
        ' 9/26/2011  SaveGraphConfig - This function saves the Graph configurations
        '
        ' **********************************************************************
        On Error Resume Next

        ' Only line breaks are swapped here. Commas are left as they are, since the whole
        ' remainder of the line is one value.
        Const ReplaceString As String = ChrW(21) ' Special character, since a line break is not allowed in a printed line
        PrintLine(FileNum, "CurrentGraphFormat =" & CurrentGraphFormat.Replace(vbCrLf, ReplaceString))
        PrintLine(FileNum, " ")

    End Sub

    ''' <summary>
    ''' ToolboxData holds entries 1 to 29. A positive Position is a slot in the used toolbar, a
    ''' negative Position is slot -Position in the not-used list, and zero is in neither list. The
    ''' sub inverts that mapping into arrays indexed by slot, then writes four parallel comma lists
    ''' (tool index, icon, rotation, color) for each list.
    ''' </summary>
    Public Sub SaveToolboxPref(ByVal FileNum As Integer)
        ' **********************************************************************
        '
        ' Date       Function
        ' 9/26/2011  SaveToolboxPref - This function saves the toolbox prefrences options
        '
        ' **********************************************************************
        Dim i As Integer
        Dim NumberUsed As Integer
        Dim NumberOfTools As Integer
        Dim ToolbarPosition() As Integer
        Dim ToolboxIcon() As Integer
        Dim ToolboxRotation() As Integer
        Dim ToolboxColor() As Integer
        Dim s As String
        Dim p As Integer
        Dim c As Integer
        Dim j As Integer

        ' Errors are ignored only when EXE_Mode is set. Otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next
        NumberUsed = 0
        For i = 1 To 29
            If ToolboxData(i).Position > 0 Then NumberUsed = NumberUsed + 1
        Next i
        PrintLine(FileNum, "NumberOfToolsUsed=" & NumberUsed)
        ' Save the ranking list
        ReDim ToolbarPosition(29)
        ReDim ToolboxIcon(29)
        ReDim ToolboxRotation(29)
        ReDim ToolboxColor(29)
        For i = 1 To 29
            If ToolboxData(i).Position > 0 Then
                ToolbarPosition(ToolboxData(i).Position) = i
                ToolboxIcon(ToolboxData(i).Position) = ToolboxData(i).UserDefaultIcon
                ToolboxRotation(ToolboxData(i).Position) = ToolboxData(i).UserDefaultRotation
                ' The color is converted to an OLE integer before it is stored, the same way as
                ' the print page line colors.
                ToolboxColor(ToolboxData(i).Position) = ColorTranslator.ToOle(ToolboxData(i).UserDefaultColor)
            End If
        Next i
        s = "ToolsUsed="
        ' Slots 1 to NumberUsed are read in order, which assumes used positions run from 1 without
        ' gaps. With positions 1, 2 and 4, NumberUsed is 3, slot 3 writes 0, and the tool at slot
        ' 4 is left out. With no used tools the line is just the key.
        For i = 1 To NumberUsed
            If i > 1 Then s = s & ","
            s = s & ToSTR(ToolbarPosition(i))
        Next i
        s = s & ""
        PrintLine(FileNum, s)
        s = "ToolIcons="
        For i = 1 To NumberUsed
            If i > 1 Then s = s & ","
            s = s & ToSTR(ToolboxIcon(i))
        Next i
        s = s & ""
        PrintLine(FileNum, s)
        s = "ToolIconRotation="
        For i = 1 To NumberUsed
            If i > 1 Then s = s & ","
            s = s & ToSTR(ToolboxRotation(i))
        Next i
        s = s & ""
        PrintLine(FileNum, s)
        s = "ToolIconColor="
        For i = 1 To NumberUsed
            If i > 1 Then s = s & ","
            s = s & ToSTR(ToolboxColor(i))
        Next i
        s = s & ""
        PrintLine(FileNum, s)
        NumberOfTools = 0
        For i = 1 To 29
            ' VB And evaluates both sides, so IsJctTypeValidForApp is called for every index. A
            ' negative Position counts only if that check also passes.
            If (ToolboxData(i).Position < 0) And IsJctTypeValidForApp(i) Then
                NumberOfTools = NumberOfTools + 1
            End If
        Next i
        PrintLine(FileNum, "NumberOfToolsNotUsed=" & NumberOfTools)
        ' When the count is zero, only NumberOfToolsNotUsed=0 is written and the four ToolsNotUsed
        ' lines are omitted.
        If NumberOfTools > 0 Then
            ' Save the ranking list
            ReDim ToolbarPosition(29)
            ReDim ToolboxIcon(29)
            ReDim ToolboxRotation(29)
            ReDim ToolboxColor(29)
            For i = 1 To 29
                If (ToolboxData(i).Position < 0) And IsJctTypeValidForApp(i) Then
                    ' A Position of -3 puts the tool into slot 3 of the not-used list.
                    j = -ToolboxData(i).Position
                    ToolbarPosition(j) = i
                    ToolboxIcon(j) = ToolboxData(i).UserDefaultIcon
                    ToolboxRotation(j) = ToolboxData(i).UserDefaultRotation
                    ToolboxColor(j) = ColorTranslator.ToOle(ToolboxData(i).UserDefaultColor)
                End If
            Next i
            s = "ToolsNotUsed="
            ' These loops have the same contiguity assumption as the used list: the not-used slots
            ' should run from 1 to NumberOfTools.
            For i = 1 To NumberOfTools
                If i > 1 Then s = s & ","
                s = s & ToSTR(ToolbarPosition(i))
            Next i
            s = s & ""
            PrintLine(FileNum, s)
            s = "ToolsNotUsedIcons="
            For i = 1 To NumberOfTools
                If i > 1 Then s = s & ","
                s = s & ToSTR(ToolboxIcon(i))
            Next i
            s = s & ""
            PrintLine(FileNum, s)
            s = "ToolsNotUsedIconRotation="
            For i = 1 To NumberOfTools
                If i > 1 Then s = s & ","
                s = s & ToSTR(ToolboxRotation(i))
            Next i
            s = s & ""
            PrintLine(FileNum, s)
            s = "ToolsNotUsedIconColor="
            For i = 1 To NumberOfTools
                If i > 1 Then s = s & ","
                s = s & ToSTR(ToolboxColor(i))
            Next i
            s = s & ""
            PrintLine(FileNum, s)
        End If
        ' Both shortcut flags are taken from entry 1 only. If these fields are Boolean, CInt
        ' writes True as -1 and False as 0.
        PrintLine(FileNum, "ShowShortcutButton=" & CInt(ToolboxData(1).ShowShortcutButton))
        PrintLine(FileNum, "ShowShortcutLabel=" & CInt(ToolboxData(1).ShowShortcutLabel))
        Exit Sub
    End Sub

End Module
