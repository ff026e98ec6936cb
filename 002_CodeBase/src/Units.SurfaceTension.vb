Option Compare Text

Partial Module Units
    ''' <summary>
    ''' Returns a multiplier: a value in dyn/cm times this factor gives the value in Units, e.g. 72
    ''' dyn/cm times 1/1000 is 0.072 N/m. Keep this table the reciprocal of Convert_To_Dynes_p_cm.
    ''' </summary>
    Public Function Convert_From_Dynes_p_cm( _
        ByVal Units As String) _
        As Single

    'DESCRIPTION: This routine returns the factor for converting dynes/cm
    '             into the specified units for surface tension. As an
    '             error condition, the conversion factor is set to 1.0
    '             if the units are unknown.

    'ASSUMES: That the units specified are valid.

        Units = Trim$(Units)

        ' Option Compare Text makes these matches case-insensitive, so "n/m" selects the N/m
        ' factor; Trim$ drops surrounding spaces first.
        Select Case Units
        Case "dyn/cm": Convert_From_Dynes_p_cm = 1!           'Basis for conversion
        Case "N/m": Convert_From_Dynes_p_cm = 1 / 1000!       'Conversion factor
        Case "N/cm": Convert_From_Dynes_p_cm = 1 / 100000!    'Conversion factor
        Case "lbf/ft": Convert_From_Dynes_p_cm = 1 / 14593.903! 'Conversion factor
        ' One lbf/in is 12 lbf/ft, so this divisor is 12 times the one above: 14593.903 x 12 is
        ' about 175126.84.
        Case "lbf/in": Convert_From_Dynes_p_cm = 1 / 175126.84! 'Conversion factor
        ' Unknown units, including an empty string, land here; the message boxes are modal, so the
        ' function returns only after the user dismisses them.
        Case Else
            Dim Message As String

            Message = "An incorrect set of units was passed to the surface tension"
            Message = Message & " conversion routine. Subsequent processing may be in error." & " Unknown units are:" & vbNewLine & vbNewLine
            Message = Message & Space(6) & Units

            Beep()
            MsgBox(Message, MsgBoxStyle.Exclamation, AFTAppName)

            'We have to do something, so we assume that the
            'units are dyn/cm.

            Convert_From_Dynes_p_cm = 1!
        End Select
    End Function

    ''' <summary>
    ''' Multiply a value in Units by this factor to get dyn/cm, e.g. 0.072 N/m times 1000 is 72
    ''' dyn/cm.
    ''' </summary>
    Public Function Convert_To_Dynes_p_cm( _
        ByVal Units As String) _
        As Single

    'DESCRIPTION: This routine returns the factor for converting the
    '             specified units of surface tension into dynes/cm.
    '             As an error condition, the conversion factor
    '             is set to 1.0 if the specified units are unknown.

    'PARAMETERS:
    '    Units          These are the surface tension units to be
    '                   converted into dynes/cm.

    'ASSUMES: That the units specified are valid.

        Units = Trim$(Units)

        Select Case Units
        Case "dyn/cm": Convert_To_Dynes_p_cm = 1!          'Basis for conversion
        Case "N/m": Convert_To_Dynes_p_cm = 1000!          'Conversion factor
        Case "N/cm": Convert_To_Dynes_p_cm = 100000!       'Conversion factor
        Case "lbf/ft": Convert_To_Dynes_p_cm = 14593.903!  'Conversion factor
        Case "lbf/in": Convert_To_Dynes_p_cm = 175126.84!  'Conversion factor
        ' Returning 1 leaves the value unconverted, so later results are right only if the data
        ' was already in dyn/cm.
        Case Else
            Dim Message As String

            Message = "An incorrect set of units was passed to the surface tension"
            Message = Message & " conversion routine. Subsequent processing may be in error." & " Unknown units are:" & vbNewLine & vbNewLine
            Message = Message & Space(6) & Units

            Beep()
            MsgBox(Message, MsgBoxStyle.Exclamation, AFTAppName)

            'We have to do something
            'so we assume dyn/cm

            Convert_To_Dynes_p_cm = 1!
        End Select
    End Function

    Friend Enum unitsourceEnum
        unitsourceApplication
        unitsourceUser
    End Enum

    Friend Enum unitstatusEnum
        unitstatusUnavailable
        unitstatusActive
        unitstatusInactive
    End Enum

    Friend Enum unitsystemEnum
        unitsystemBoth
        unitsystemEnglish
        unitsystemMetric
    End Enum

End Module
