Option Strict Off
Option Explicit On
Partial Module ComponentArraysMod
    '*************************************************************************************************************
    '*  FUNCTION NAME:  GetFormattedNPSString
    '*
    '*  RETURN VALUES
    '*     Adds any missing fractional denominator to a string of decimal-fractional format (e.g. "1/4" or "1 1/4")
    '*  DATE:  01/15/03
    '*************************************************************************************************************
    Function GetFormattedNPSString(ByRef FracNPSString As String) As String
        ' Any runtime error jumps to ErrHand and leaves before the result is assigned, so the
        ' caller gets Nothing rather than a partial string.
        On Error GoTo ErrHand
        'In General: This function prepends "1/" to any unit fraction that does not appear in the proper "x/y" format
        'V5.0.106:  Also insures that a space separates any whole units.
        '  Valid string formats:  "3", "1/2", "3 1/2"
        'Note that we encounter strings of the input form "1 1/2" since that is the form that we supply the configuration user with
        Dim NewString As String
        Const Space As String = " "
        Const Slash As String = "/"
        Dim SpaceLoc As Integer
        'Find the location of any space
        SpaceLoc = InStr(FracNPSString, Space)
        '  If there is a space, then adjust the string so that it has the proper format:  "x y/z"
        '    Brings any whole value to the correct form and appends any missing unit value
        If SpaceLoc > 0 Then
            'Note that we set the NewString with the part before the space, alwayas a space and
            'Then we add any unit fractional part
            NewString = Left(FracNPSString, SpaceLoc)
            ' "To the right of the space" appears as:  "x/y", "x" or "1/y"
            'Find the location of any slash
            Dim SlashLoc As Integer
            ' The slash is searched for in the whole input, so a slash before the space also
            ' selects the "x/y" branch.
            SlashLoc = InStr(FracNPSString, Slash)
            'Get the remaining characters after the space
            Dim FractionString As String
            FractionString = Right(FracNPSString, Len(FracNPSString) - SpaceLoc)
            'Find "x/y" case and replace with input value
            If SlashLoc > 0 Then
                NewString = NewString & FractionString
            Else
                'Add the unit numerator.  This is the "x" case to the null strings
                NewString = NewString & "1" & Slash & FractionString
            End If
        Else
            'If there is no space, then we check the string for a slash
            '  if there is no slash for the fraction of an inch," then add a "1/" to the beginning
            If InStr(FracNPSString, Slash) = 0 Then 'insure correct fraction format
                ' A bare denominator becomes a unit fraction, so "4" gives "1/4".
                NewString = "1" & Slash & FracNPSString 'x => 1/x
            Else
                ' Input already in "x/y" form, such as "3/4", is returned unchanged.
                NewString = FracNPSString
            End If
        End If
        'V5.0.106 Done
        GetFormattedNPSString = NewString
        Exit Function
ErrHand:
        GoTo CleanUp
CleanUp:
    End Function
End Module
