' Supplies loss data for pipe fittings and valves in two forms: Darby 3K coefficient triples (K1,
' Ki, Kd) keyed by elbow or valve type, and tabulated equivalent lengths keyed by fitting type and
' one of fifteen tabulated inside diameters. Each family has a text function that maps an enum
' value to a display label, a Load routine that fills an AFTComboBox by calling that text function
' over a range of values, and a values routine that returns its results through ByRef arguments.
' The equivalent-length routines share EquivLengthDiameters. They map the pipe diameter to the
' nearest table column, read the English or metric entry, then rescale non-negative entries for
' diameter and HW. None of the routines changes the private tables, so the calls can be made in
' any order.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.IO
Imports RENVEVIA.CommonNumbers

Partial Module JUNCTION

    ''' <summary>
    ''' Inside diameters in inches, in ascending order, used as the column key of every
    ''' equivalent-length table. Index 0 holds a -999 placeholder so that the fifteen diameters sit
    ''' at indexes 1 to 15, matching the table columns. The lookups divide by the chosen entry when
    ''' rescaling, and the bracket search relies on the ascending order, so the entries must stay
    ''' positive and sorted.
    ''' </summary>
    Private EquivLengthDiameters() As Single = New Single() {-999, 0.622, 0.824, 1.049, 1.38, 1.61, 2.067, 2.469, 3.068, 3.548, 4.026, 5.047, 6.065, 7.981, 10.02, 11.938}

    '****************************************************
    ' Functions for Elbow Resistance The 3K-Method
    '****************************************************
    Public Function Darby3KLossTypeText_Elbows(ByRef Darby3KLossType As Integer, Optional ByRef ForFittingsLosses As Boolean = False) As String
        ' Stays empty for any type value that no Case matches, so the caller and the combo loader
        ' get a blank label rather than an error.
        Dim retval As String = ""


        ' With ForFittingsLosses set, the labels leave out the leading bend angle (90, 45 or 180
        ' deg.); the Else branch gives the same text with that prefix. Both branches must list the
        ' same enum members so the two label sets stay in step.
        If ForFittingsLosses Then
            Select Case Darby3KLossType
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_std
                    retval = "Threaded, standard (r/D=1)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_lr
                    retval = "Threaded, long radius (r/D=1.5)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_weld_rD1
                    retval = "Flanged, welded, bends (r/D=1)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_weld_rD2
                    retval = "Flanged, welded, bends (r/D=2)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_weld_rD4
                    retval = "Flanged, welded, bends (r/D=4)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_weld_rD6
                    retval = "Flanged, welded, bends (r/D=6)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter1weld
                    retval = "Mitered, 1 weld (90 deg)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter2weld
                    retval = "Mitered, 2 welds (45 deg)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter3weld
                    retval = "Mitered, 3 welds (30 deg)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_std_45
                    retval = "Threaded standard (r/D=1)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_lr_45
                    retval = "Long radius (r/D=1.5)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter1weld_45
                    retval = "Mitered, 1 weld (45 deg.)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter2weld_45
                    retval = "Mitered, 2 welds (22.5 deg.)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_rbend_180
                    retval = "Threaded, close return bend (r/D=1)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_rbend_180
                    retval = "Flanged (r/D=1)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.all_rbend_180
                    retval = "All (r/D=1.5)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.userDefined
                    retval = "-- User Defined --"
                Case Else
            End Select
        Else
            Select Case Darby3KLossType
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_std
                    retval = "90 deg., Threaded, standard (r/D=1)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_lr
                    retval = "90 deg., Threaded, long radius (r/D=1.5)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_weld_rD1
                    retval = "90 deg., Flanged, welded, bends (r/D=1)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_weld_rD2
                    retval = "90 deg., Flanged, welded, bends (r/D=2)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_weld_rD4
                    retval = "90 deg., Flanged, welded, bends (r/D=4)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_weld_rD6
                    retval = "90 deg., Flanged, welded, bends (r/D=6)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter1weld
                    retval = "90 deg., Mitered, 1 weld (90 deg)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter2weld
                    retval = "90 deg., Mitered, 2 welds (45 deg)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter3weld
                    retval = "90 deg., Mitered, 3 welds (30 deg)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_std_45
                    retval = "45 deg., Threaded standard (r/D=1)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_lr_45
                    retval = "45 deg., Long radius (r/D=1.5)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter1weld_45
                    retval = "45 deg., Mitered, 1 weld (45 deg.)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter2weld_45
                    retval = "45 deg., Mitered, 2 welds (22.5 deg.)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_rbend_180
                    retval = "180 deg., Threaded, close return bend (r/D=1)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_rbend_180
                    retval = "180 deg., Flanged (r/D=1)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.all_rbend_180
                    retval = "180 deg., All (r/D=1.5)"
                Case GlobalMod.darby3KresistanceLossTypeElbowEnum.userDefined
                    retval = "-- User Defined --"
                Case Else
            End Select

        End If


        Darby3KLossTypeText_Elbows = retval

    End Function

    ''' <summary>
    ''' Leaves ForFittingsLosses at False, so the combo gets the full, angle-prefixed labels. Each
    ''' item carries the integer type as its value, so the selected value can go straight to
    ''' Darby3KLossTypeValues_Elbows.
    ''' </summary>
    Public Function LoadDarby3KLossTypeText_Elbows(ByRef Darby3KCombo As AFTComboBox) As Boolean

        With Darby3KCombo
            ' All items are added between BindStart and BindEnd; keep that order if entries are
            ' added.
            .BindStart()
            Dim i As Integer
            ' Walks every integer from 0 up to the userDefined member, so it assumes the elbow
            ' enum runs contiguously from 0 with userDefined last. A value in that range with no
            ' label would be added as a blank item.
            For i = 0 To GlobalMod.darby3KresistanceLossTypeElbowEnum.userDefined
                .AFTListAdd(Darby3KLossTypeText_Elbows(i), i)
            Next i
            .BindEnd()
        End With

    End Function

    ''' <summary>
    ''' Returns the three Darby 3K coefficients for an elbow type through the ByRef K1, Ki and Kd
    ''' arguments; the type argument is only read. Every Case assigns all three values, so the
    ''' caller never sees values left over from an earlier call.
    ''' </summary>
    Public Sub Darby3KLossTypeValues_Elbows(ByRef Darby3KLossType As Integer, ByRef K1 As Single, ByRef Ki As Single, ByRef Kd As Single)
        ' Called Darby_3K_Resistance_Table

        Select Case Darby3KLossType
            ' A threaded standard 90 deg. elbow gives 800, 0.14, 4. Only the 180 deg. bends and
            ' the single-weld 90 deg. miter use K1 = 1000, all 45 deg. types use 500, and the
            ' other 90 deg. types use 800.
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_std
                K1 = 800 : Ki = 0.14 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_lr
                K1 = 800 : Ki = 0.071 : Kd = 4.2
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_weld_rD1
                K1 = 800 : Ki = 0.091 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_weld_rD2
                K1 = 800 : Ki = 0.056 : Kd = 3.9
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_weld_rD4
                K1 = 800 : Ki = 0.066 : Kd = 3.9
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_weld_rD6
                K1 = 800 : Ki = 0.075 : Kd = 4.2
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter1weld
                K1 = 1000 : Ki = 0.27 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter2weld
                K1 = 800 : Ki = 0.068 : Kd = 4.1
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter3weld
                K1 = 800 : Ki = 0.035 : Kd = 4.2
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_std_45 'changed difference per Darby
                K1 = 500 : Ki = 0.071 : Kd = 4.2
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_lr_45 'consider all following ones
                K1 = 500 : Ki = 0.052 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter1weld_45
                K1 = 500 : Ki = 0.086 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.miter2weld_45
                K1 = 500 : Ki = 0.052 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.thread_rbend_180
                K1 = 1000 : Ki = 0.23 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.flange_rbend_180
                K1 = 1000 : Ki = 0.12 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.all_rbend_180
                K1 = 1000 : Ki = 0.1 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeElbowEnum.userDefined
                ' userDefined gets zeros, like an unknown type, so for that choice the caller must
                ' supply its own coefficients rather than rely on this table.
                K1 = 0 : Ki = 0 : Kd = 0
            Case Else
                K1 = 0 : Ki = 0 : Kd = 0
        End Select

    End Sub

    '****************************************************
    ' Functions for Valve Resistance: The 3K-Method
    '****************************************************
    Public Function Darby3KLossTypeText_Valves(ByRef Darby3KLossType As Integer, Optional ByRef ForFittingsLosses As Boolean = False) As String
        ' Left blank when no Case matches, as with the elbow labels.
        Dim retval As String = ""

        ' The short labels leave out the valve kind (Angle, Globe, Plug and so on), which the Else
        ' branch adds as a prefix. Some short labels repeat: glove_std, gate_std and ball_std all
        ' give "Standard, Beta = 1", so a short label alone does not identify the type.
        If ForFittingsLosses Then
            Select Case Darby3KLossType
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.angle_45
                    retval = "45 deg, full line size, Beta = 1"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.angle_90
                    retval = "90 deg, full line size, Beta = 1"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.glove_std
                    retval = "Standard, Beta = 1"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.plug_branch
                    retval = "Branch Flow"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.plug_straight
                    retval = "Straight through"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.plug_threeway
                    retval = "Three-way (flow through)"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.gate_std
                    retval = "Standard, Beta = 1"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.ball_std
                    retval = "Standard, Beta = 1"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.diaph_dam
                    retval = "Dam-type"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.swingCheck
                    retval = "Vmin = 35*[rho*(lbm/ft3)]^(-1/2)"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.liftCheck
                    retval = "Vmin = 40*[rho*(lbm/ft3)]^1/2"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.userDefined
                    retval = "-- User Defined --"
                Case Else
            End Select
        Else
            Select Case Darby3KLossType
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.angle_45
                    retval = "Angle Valve, 45 deg, full line size, Beta = 1"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.angle_90
                    retval = "Angle Valve, 90 deg, full line size, Beta = 1"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.glove_std
                    retval = "Globe Valve, Standard, Beta = 1"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.plug_branch
                    retval = "Plug Valve, Branch Flow"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.plug_straight
                    retval = "Plug Valve, Straight through"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.plug_threeway
                    retval = "Plug Valve, Three-way (flow through)"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.gate_std
                    retval = "Gate Valve, Standard, Beta = 1"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.ball_std
                    retval = "Ball Valve, Standard, Beta = 1"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.diaph_dam
                    retval = "Diaphragm, Dam-type"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.swingCheck
                    retval = "Swing Check, Vmin = 35*[rho*(lbm/ft3)]^(-1/2)"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.liftCheck
                    retval = "Lift Check, Vmin = 40*[rho*(lbm/ft3)]^1/2"
                Case GlobalMod.darby3KresistanceLossTypeValveEnum.userDefined
                    retval = "-- User Defined --"
                Case Else
            End Select

        End If


        Darby3KLossTypeText_Valves = retval

    End Function

    ''' <summary>
    ''' Works like the elbow loader but over the valve enum, from 0 through userDefined. It uses the
    ''' full labels and stores the integer type as each item's value, between BindStart and BindEnd.
    ''' </summary>
    Public Function LoadDarby3KLossTypeText_Valves(ByRef Darby3KCombo As AFTComboBox) As Boolean

        With Darby3KCombo
            .BindStart()
            Dim i As Integer
            For i = 0 To GlobalMod.darby3KresistanceLossTypeValveEnum.userDefined
                .AFTListAdd(Darby3KLossTypeText_Valves(i), i)
            Next
            .BindEnd()
        End With

    End Function

    ''' <summary>
    ''' Valve version of Darby3KLossTypeValues_Elbows. It gives one coefficient triple per valve
    ''' type, always assigns all three values, and gives zeros for userDefined and any unlisted
    ''' value.
    ''' </summary>
    Public Sub Darby3KLossTypeValues_Valves(ByRef Darby3KLossType As Integer, ByRef K1 As Single, ByRef Ki As Single, ByRef Kd As Single)
        ' Called Darby_3K_Resistance_Table

        Select Case Darby3KLossType
            Case GlobalMod.darby3KresistanceLossTypeValveEnum.angle_45 ' Angle Valve, 45 deg, full line size
                ' K1 ranges from 300 (gate, ball, and straight or three-way plug valves) up to
                ' 2000 for the lift check.
                K1 = 950 : Ki = 0.25 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeValveEnum.angle_90 ' Angle Valve, 90 deg, full line size
                K1 = 1000 : Ki = 0.69 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeValveEnum.glove_std ' Globe Valve, Standard, Beta = 1
                K1 = 1500 : Ki = 1.7 : Kd = 3.6
            Case GlobalMod.darby3KresistanceLossTypeValveEnum.plug_branch ' Plug Valve, Branch Flow
                K1 = 500 : Ki = 0.41 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeValveEnum.plug_straight  'Plug valve, straight through
                K1 = 300 : Ki = 0.084 : Kd = 3.9
            Case GlobalMod.darby3KresistanceLossTypeValveEnum.plug_threeway  'Plug valve, 3-way
                K1 = 300 : Ki = 0.14 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeValveEnum.gate_std  'Gate valve, standard
                K1 = 300 : Ki = 0.037 : Kd = 3.9
            Case GlobalMod.darby3KresistanceLossTypeValveEnum.ball_std  'Ball valve, standard
                K1 = 300 : Ki = 0.017 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeValveEnum.diaph_dam
                K1 = 1000 : Ki = 0.69 : Kd = 4.9
            Case GlobalMod.darby3KresistanceLossTypeValveEnum.swingCheck
                K1 = 1500 : Ki = 0.46 : Kd = 4
            Case GlobalMod.darby3KresistanceLossTypeValveEnum.liftCheck
                K1 = 2000 : Ki = 2.85 : Kd = 3.8
            Case GlobalMod.darby3KresistanceLossTypeValveEnum.userDefined
                K1 = 0 : Ki = 0 : Kd = 0
            Case Else
                K1 = 0 : Ki = 0 : Kd = 0
        End Select


    End Sub

    '**************************************************************************
    ' Resistance Coefficients for Gate Valves, Tees, Elbows, etc (see RENVEVIAMenu)
    '    from Crane Table A-27 & RENVEVIA Fathom Help File
    '**************************************************************************
    Private EquivLengthEnglishValues_Valves(,) As Single = New Single(,) {{-999, -1, -1, -1, -1, -1, 6, 7, 10, -1, 12, 9, 10, 12, 19, 21}, _
                                                                    {-999, -1, -1, -1, -1, -1, 1, 1, 1, 1, 2, 2, 3, 4, 5, 6}, _
                                                                    {-999, -1, -1, 5, 7, 9, 11, 14, 16, 19, 22, 27, 32, 45, 55, 65}}

    ''' <summary>
    ''' The valve tables have three rows, one per valve type, read with the enum value as the row
    ''' index, and sixteen columns aligned with EquivLengthDiameters. A -1 entry is a flag, not a
    ''' length, and the lookup passes it through unscaled. Each metric entry equals the English
    ''' entry times 0.3048, rounded to one decimal place; for example 6 gives 1.8 and 65 gives 20.
    ''' </summary>
    Private EquivLengthMetricValues_Valves(,) As Single = New Single(,) {{-999, -1, -1, -1, -1, -1, 1.8, 2.1, 3, -1, 3.7, 2.7, 3, 3.7, 5.8, 6.4}, _
                                                                    {-999, -1, -1, -1, -1, -1, 0.3, 0.3, 0.3, 0.3, 0.6, 0.6, 0.9, 1.2, 1.5, 1.8}, _
                                                                    {-999, -1, -1, 1.5, 2.1, 2.7, 3.4, 4.3, 4.9, 5.8, 6.7, 8.2, 9.8, 13.7, 16.8, 20}}

    ''' <summary>
    ''' The elbow tables use the same layout: three rows chosen by the elbow enum value and columns
    ''' chosen by diameter index. The single -1 entry, at the smallest diameter of row 0, passes
    ''' through as a negative flag. The metric table again equals the English one times 0.3048,
    ''' rounded, so 0.5 becomes 0.2.
    ''' </summary>
    Private EquivLengthEnglishValues_Elbows(,) As Single = New Single(,) {{-999, -1, 1, 1, 1, 2, 2, 3, 3, 3, 4, 5, 7, 9, 11, 13}, _
                        {-999, 1, 2, 2, 3, 4, 5, 6, 7, 8, 10, 12, 14, 18, 22, 27}, _
                 {-999, 0.5, 1, 2, 2, 2, 3, 4, 5, 5, 6, 8, 9, 13, 16, 18}}

    Private EquivLengthMetricValues_Elbows(,) As Single = New Single(,) {{-999, -1, 0.3, 0.3, 0.3, 0.6, 0.6, 0.9, 0.9, 0.9, 1.2, 1.5, 2.1, 2.7, 3.4, 4}, _
                                                                              {-999, 0.3, 0.6, 0.6, 0.9, 1.2, 1.5, 1.8, 2.1, 2.4, 3, 3.7, 4.3, 5.5, 6.7, 8.2}, _
                        {-999, 0.2, 0.3, 0.6, 0.6, 0.6, 0.9, 1.2, 1.5, 1.5, 1.8, 2.4, 2.7, 4, 4.9, 5.5}}

    ''' <summary>
    ''' The tee tables have a single row, index 0, so EquivLengthLossTypeValues_Tees can read them
    ''' only when the enum value it receives is 0. Every tee entry is positive, so the scaling below
    ''' always applies to them.
    ''' </summary>
    Private EquivLengthEnglishValues_Tees(,) As Single = New Single(,) {{-999, 3, 4, 5, 6, 8, 10, 12, 15, 17, 20, 25, 30, 35, 50, 60}}
    Private EquivLengthMetricValues_Tees(,) As Single = New Single(,) {{-999, 0.9, _
                                                    1.2, 1.5, 1.8, 2.4, 3, 3.7, 4.6, 5.2, 6.1, 7.6, 9.1, 10.7, 15.2, 18.3}}

#Region "EquivLengthValves Resistance"
    ''' <summary>
    ''' Looks up a valve's equivalent length for a pipe diameter and returns two values: the raw
    ''' table entry (EquivLengthTable) and a corrected length (EquivLengthModified). It picks the
    ''' nearest diameter column, reads the English or metric row for the valve type, then scales
    ''' non-negative entries by (D / Dtable)^4.87 and (HW / 120)^1.85. The Tee and Elbow versions
    ''' below repeat this logic with their own tables, so a change here normally belongs in all
    ''' three.
    ''' </summary>
    Public Sub EquivLengthLossTypeValues_Valves(ByRef EquivLengthType As GlobalMod.alternateLossMethodEnum, ByRef EquivLengthLossType As GlobalMod.equivLengthLossTypeValveEnum, ByRef PipeDiamInches As Single, ByRef EquivLengthTable As Single, ByRef EquivLengthModified As Single, Optional ByRef PipeLossHW As Single = 120)

        ' Column index into the tables. A NaN diameter fails every comparison below, so this stays
        ' at 0 and the -999 placeholder is read and passed through as a negative result.
        Dim PipeColIndex As Integer
        ' Set only when the diameter is snapped onto a table diameter; in that case the diameter
        ' factor is skipped because it would be 1.
        Dim IsExactDiameter As Boolean = False
        Dim diamIndex As Integer
        Dim maxIndex As Integer = 15

        ' A type below the first valve row returns at once, so both outputs keep whatever values
        ' the caller passed in.
        If EquivLengthLossType < GlobalMod.equivLengthLossTypeValveEnum.valve_butterfly Then
            Exit Sub
        End If

        ' if Pipe Diameter is out of range, then set closest range
        ' otherwise retrieve from Table exactly
        If PipeDiamInches < EquivLengthDiameters(1) Then '1 = GlobalMod.equivLengthPipeDiametersEnum.eq_0_622
            ' Below the smallest table diameter, column 1 is used and the diameter factor then
            ' shrinks the length. For example, 0.5 in gives (0.5/0.622)^4.87 ≈ 0.345.
            PipeColIndex = 1
        ElseIf PipeDiamInches > EquivLengthDiameters(15) Then '15 = GlobalMod.equivLengthPipeDiametersEnum.eq_11_938
            ' Above the largest table diameter, column 15 is used and the diameter factor grows
            ' the length instead.
            PipeColIndex = 15
        Else ' between ends of Table
            ' Finds the first bracket [d(i-1), d(i)] that holds the diameter and picks the nearer
            ' end. A value exactly halfway goes to the lower column because the test is strictly
            ' less-than. Example: 2.0 in lies between 1.61 (index 5) and 2.067 (index 6); since
            ' 0.067 < 0.39, column 6 is chosen.
            For diamIndex = 2 To maxIndex
                'Range
                If PipeDiamInches <= EquivLengthDiameters(diamIndex) And PipeDiamInches >= EquivLengthDiameters(diamIndex - 1) Then
                    ' Test if closer to upper limit
                    If Math.Abs(EquivLengthDiameters(diamIndex) - PipeDiamInches) < Math.Abs(PipeDiamInches - EquivLengthDiameters(diamIndex - 1)) Then


                        ' Brackets are checked from the bottom, so a diameter equal to a table
                        ' entry from index 2 up matches the bracket where it is the upper end and
                        ' reaches this test. Only a diameter equal to d(1) takes the Else branch,
                        ' where its ratio of exactly 1 gives the same result.
                        If NearRealNumbers(PipeDiamInches, EquivLengthDiameters(diamIndex), 0.99999) Then
                            ' PipeDiamInches is ByRef, so snapping also changes the caller's
                            ' variable to the table diameter.
                            PipeDiamInches = EquivLengthDiameters(diamIndex)
                            IsExactDiameter = True
                        End If
                        PipeColIndex = diamIndex
                        ' closer to lower limit 
                    Else


                        ' No snapping happens here. The diameter factor is taken against the lower
                        ' table diameter, so it is 1 or more.
                        PipeColIndex = diamIndex - 1
                    End If
                    Exit For ' limit found
                End If

            Next
        End If


        ' Select by Table type (english or metric)
        Select Case EquivLengthType
            ' The loss-type enum value is the row index with no offset, and a value outside the
            ' table's rows raises an index error. If EquivLengthType is neither English nor
            ' Metric, EquivLengthTable keeps the caller's value and the scaling below works on
            ' that value.
            Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English
                EquivLengthTable = EquivLengthEnglishValues_Valves(EquivLengthLossType, PipeColIndex)
            Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                EquivLengthTable = EquivLengthMetricValues_Valves(EquivLengthLossType, PipeColIndex)

        End Select

        ' Modify for length units and hw values
        If EquivLengthTable < 0 Then
            ' -1 = -MANUFACTURER_CALLS_DENOTED
            ' -2 = -UNAVAILBLE_DATA_DENOTED
            ' -3 = -UNAVAILABLE_LOSS_COEFF DENOTED
            ' -4 = -NOT_RECOMMENDED_DENOTED
            EquivLengthModified = EquivLengthTable
        Else
            ' With an exact table diameter only the HW factor can differ from 1, so at HW 120 the
            ' table entry is returned unchanged.
            If IsExactDiameter Then
                If PipeLossHW = 120 Then

                    EquivLengthModified = EquivLengthTable
                Else
                    ' Example: HW 100 gives (100/120)^1.85 ≈ 0.714, so a table entry of 5 becomes
                    ' about 3.57.
                    EquivLengthModified = EquivLengthTable * (PipeLossHW / 120) ^ 1.85
                End If
            Else
                ' Continuing the 2.0 in example with column 6 (2.067): the factor (2.0/2.067)^4.87
                ' ≈ 0.852 turns an entry of 5 into about 4.26, or about 3.04 once the HW 100
                ' factor is also applied.
                If PipeLossHW = 120 Then
                    ' diameter correction only
                    EquivLengthModified = EquivLengthTable * (PipeDiamInches / EquivLengthDiameters(PipeColIndex)) ^ 4.87
                Else
                    ' diameter and hw correction to table equivalent length
                    EquivLengthModified = EquivLengthTable * (PipeDiamInches / EquivLengthDiameters(PipeColIndex)) ^ 4.87 * (PipeLossHW / 120) ^ 1.85
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Unlisted values give an empty string.
    ''' </summary>
    Public Function EquivLengthLossTypeText_Valves(ByRef EquivLengthLossType As Integer) As String
        '       Retrieves the "DisplayType" name from a given value (integer)

        Dim retval As String = ""

        Select Case EquivLengthLossType
            Case GlobalMod.equivLengthLossTypeValveEnum.valve_butterfly
                retval = "Valve, Butterfly"
            Case GlobalMod.equivLengthLossTypeValveEnum.valve_gate
                retval = "Valve, Gate"
            Case GlobalMod.equivLengthLossTypeValveEnum.valve_swingcheck
                retval = "Valve, Swing Check"
            Case GlobalMod.equivLengthLossTypeValveEnum.userDefined
                retval = "-- User Defined --"
            Case Else
        End Select

        EquivLengthLossTypeText_Valves = retval

    End Function

    ''' <summary>
    ''' Adds the labels from valve_butterfly through userDefined, each with its enum value as the
    ''' item value. The loop assumes those members are contiguous; a gap would show up as a blank
    ''' item.
    ''' </summary>
    Public Function LoadEquivLengthLossTypeText_Valves(ByRef EquivLengthCombo As AFTComboBox) As Boolean

        With EquivLengthCombo
            .BindStart()
            Dim i As Integer
            For i = GlobalMod.equivLengthLossTypeValveEnum.valve_butterfly To GlobalMod.equivLengthLossTypeValveEnum.userDefined
                .AFTListAdd(EquivLengthLossTypeText_Valves(i), i)
            Next
            .BindEnd()
        End With

    End Function
#End Region

#Region "EquivLength Tees Resistance"
    ' Sections for computations on lengths for various loss elements
    Public Function EquivLengthLossTypeText_Tees(ByRef EquivLengthLossType As Integer) As String
        ' Only tee_ has a label; every other value, including the other elbow-enum members, gives
        ' an empty string.
        Dim retval As String = ""

        Select Case EquivLengthLossType
            Case GlobalMod.equivLengthLossTypeElbowEnum.tee_
                retval = "Tee or Cross, (flow turned 90 deg.)"
            Case Else
        End Select

        EquivLengthLossTypeText_Tees = retval

    End Function

    ''' <summary>
    ''' Tee version of EquivLengthLossTypeValues_Valves, with the same column search and scaling. It
    ''' uses the elbow enum, with tee_ as the lowest accepted type, and reads the single-row tee
    ''' tables.
    ''' </summary>
    Public Sub EquivLengthLossTypeValues_Tees(ByRef EquivLengthType As GlobalMod.alternateLossMethodEnum, ByRef EquivLengthLossType As GlobalMod.equivLengthLossTypeElbowEnum, ByRef PipeDiamInches As Single, ByRef EquivLengthTable As Single, ByRef EquivLengthModified As Single, Optional ByRef PipeLossHW As Single = 120)

        Dim PipeColIndex As Integer
        Dim IsExactDiameter As Boolean = False
        Dim diamIndex As Integer
        Dim maxIndex As Integer = 15

        ' A type below tee_ returns at once with both outputs untouched.
        If EquivLengthLossType < GlobalMod.equivLengthLossTypeElbowEnum.tee_ Then
            Exit Sub
        End If

        ' if Pipe Diameter is out of range, then set closest range
        ' otherwise retrieve from Table exactly
        If PipeDiamInches < EquivLengthDiameters(1) Then '1 = GlobalMod.equivLengthPipeDiametersEnum.eq_0_622
            PipeColIndex = 1
        ElseIf PipeDiamInches > EquivLengthDiameters(15) Then '15 = GlobalMod.equivLengthPipeDiametersEnum.eq_11_938
            PipeColIndex = 15
        Else ' between ends of Table
            For diamIndex = 2 To maxIndex
                'Range
                If PipeDiamInches <= EquivLengthDiameters(diamIndex) And PipeDiamInches >= EquivLengthDiameters(diamIndex - 1) Then
                    ' Test if closer to upper limit
                    If Math.Abs(EquivLengthDiameters(diamIndex) - PipeDiamInches) < Math.Abs(PipeDiamInches - EquivLengthDiameters(diamIndex - 1)) Then


                        If NearRealNumbers(PipeDiamInches, EquivLengthDiameters(diamIndex), 0.99999) Then
                            PipeDiamInches = EquivLengthDiameters(diamIndex)
                            IsExactDiameter = True
                        End If
                        PipeColIndex = diamIndex
                        ' closer to lower limit 
                    Else


                        PipeColIndex = diamIndex - 1
                    End If
                    Exit For ' limit found
                End If

            Next
        End If


        ' Select by Table type (english or metric)
        Select Case EquivLengthType
            Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English
                ' The enum value itself is the row index, and the tee tables have only row 0.
                EquivLengthTable = EquivLengthEnglishValues_Tees(EquivLengthLossType, PipeColIndex)
            Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                EquivLengthTable = EquivLengthMetricValues_Tees(EquivLengthLossType, PipeColIndex)

        End Select

        ' Modify for length units and hw values
        If EquivLengthTable < 0 Then
            ' -1 = -MANUFACTURER_CALLS_DENOTED
            ' -2 = -UNAVAILBLE_DATA_DENOTED
            ' -3 = -UNAVAILABLE_LOSS_COEFF DENOTED
            ' -4 = -NOT_RECOMMENDED_DENOTED
            EquivLengthModified = EquivLengthTable
        Else
            If IsExactDiameter Then
                If PipeLossHW = 120 Then

                    EquivLengthModified = EquivLengthTable
                Else
                    EquivLengthModified = EquivLengthTable * (PipeLossHW / 120) ^ 1.85
                End If
            Else
                If PipeLossHW = 120 Then
                    ' diameter correction only
                    EquivLengthModified = EquivLengthTable * (PipeDiamInches / EquivLengthDiameters(PipeColIndex)) ^ 4.87
                Else
                    ' diameter and hw correction to table equivalent length
                    EquivLengthModified = EquivLengthTable * (PipeDiamInches / EquivLengthDiameters(PipeColIndex)) ^ 4.87 * (PipeLossHW / 120) ^ 1.85
                End If
            End If
        End If


    End Sub
#End Region

#Region "EquivLengthElbows Resistance"
    ' sections for computations on lengths for various loss elements
    Public Function EquivLengthLossTypeText_Elbows(ByRef EquivLengthLossType As Integer) As String
        '       Retrieves the "DisplayType" name from a given value (integer)

        Dim retval As String = ""

        ' Unlisted values, tee_ included, give an empty string.
        Select Case EquivLengthLossType
            Case GlobalMod.equivLengthLossTypeElbowEnum.elbow_45
                retval = "Elbow, 45 deg."
            Case GlobalMod.equivLengthLossTypeElbowEnum.elbow_standard
                retval = "Elbow, 90 deg. standard"
            Case GlobalMod.equivLengthLossTypeElbowEnum.elbow_longturn
                retval = "Elbow, 90 deg. long-turn"
            Case GlobalMod.equivLengthLossTypeElbowEnum.userDefined
                retval = "-- User Defined --"
            Case Else
        End Select


        EquivLengthLossTypeText_Elbows = retval

    End Function

    ''' <summary>
    ''' Elbow version of the same lookup. Types below elbow_45 return early, and the elbow enum
    ''' value selects the row of the three-row elbow tables.
    ''' </summary>
    Public Sub EquivLengthLossTypeValues_Elbows(ByRef EquivLengthType As GlobalMod.alternateLossMethodEnum, ByRef EquivLengthLossType As GlobalMod.equivLengthLossTypeElbowEnum, ByRef PipeDiamInches As Single, ByRef EquivLengthTable As Single, ByRef EquivLengthModified As Single, Optional ByRef PipeLossHW As Single = 120)

        Dim PipeColIndex As Integer
        Dim IsExactDiameter As Boolean = False
        Dim diamIndex As Integer
        Dim maxIndex As Integer = 15

        If EquivLengthLossType < GlobalMod.equivLengthLossTypeElbowEnum.elbow_45 Then
            Exit Sub
        End If

        ' if Pipe Diameter is out of range, then set closest range
        ' otherwise retrieve from Table exactly
        If PipeDiamInches < EquivLengthDiameters(1) Then '1 = GlobalMod.equivLengthPipeDiametersEnum.eq_0_622
            PipeColIndex = 1
        ElseIf PipeDiamInches > EquivLengthDiameters(15) Then '15 = GlobalMod.equivLengthPipeDiametersEnum.eq_11_938
            PipeColIndex = 15
        Else ' between ends of Table
            For diamIndex = 2 To maxIndex
                'Range
                If PipeDiamInches <= EquivLengthDiameters(diamIndex) And PipeDiamInches >= EquivLengthDiameters(diamIndex - 1) Then
                    ' Test if closer to upper limit
                    If Math.Abs(EquivLengthDiameters(diamIndex) - PipeDiamInches) < Math.Abs(PipeDiamInches - EquivLengthDiameters(diamIndex - 1)) Then


                        If NearRealNumbers(PipeDiamInches, EquivLengthDiameters(diamIndex), 0.99999) Then
                            PipeDiamInches = EquivLengthDiameters(diamIndex)
                            IsExactDiameter = True
                        End If
                        PipeColIndex = diamIndex
                        ' closer to lower limit 
                    Else


                        PipeColIndex = diamIndex - 1
                    End If
                    Exit For ' limit found
                End If

            Next
        End If


        ' Select by Table type (english or metric)
        Select Case EquivLengthType
            Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English
                EquivLengthTable = EquivLengthEnglishValues_Elbows(EquivLengthLossType, PipeColIndex)
            Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                EquivLengthTable = EquivLengthMetricValues_Elbows(EquivLengthLossType, PipeColIndex)

        End Select

        ' Modify for length units and hw values
        If EquivLengthTable < 0 Then
            ' -1 = -MANUFACTURER_CALLS_DENOTED
            ' -2 = -UNAVAILBLE_DATA_DENOTED
            ' -3 = -UNAVAILABLE_LOSS_COEFF DENOTED
            ' -4 = -NOT_RECOMMENDED_DENOTED
            EquivLengthModified = EquivLengthTable
        Else
            If IsExactDiameter Then
                If PipeLossHW = 120 Then

                    EquivLengthModified = EquivLengthTable
                Else
                    EquivLengthModified = EquivLengthTable * (PipeLossHW / 120) ^ 1.85
                End If
            Else
                If PipeLossHW = 120 Then
                    ' diameter correction only
                    EquivLengthModified = EquivLengthTable * (PipeDiamInches / EquivLengthDiameters(PipeColIndex)) ^ 4.87
                Else
                    ' diameter and hw correction to table equivalent length
                    EquivLengthModified = EquivLengthTable * (PipeDiamInches / EquivLengthDiameters(PipeColIndex)) ^ 4.87 * (PipeLossHW / 120) ^ 1.85
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds the elbow labels from elbow_45 through userDefined, each with its enum value. Any value
    ''' in that range without a Case in EquivLengthLossTypeText_Elbows appears as a blank item.
    ''' </summary>
    Public Function LoadEquivLengthLossTypeText_Elbows(ByRef EquivLengthCombo As AFTComboBox) As Boolean

        With EquivLengthCombo
            .BindStart()
            Dim i As Integer
            For i = GlobalMod.equivLengthLossTypeElbowEnum.elbow_45 To GlobalMod.equivLengthLossTypeElbowEnum.userDefined
                .AFTListAdd(EquivLengthLossTypeText_Elbows(i), i)
            Next
            .BindEnd()
        End With

    End Function
#End Region


End Module
