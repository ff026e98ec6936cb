' Holds an editable copy of the pulsation analysis setup in PFAData. It is filled from the global
' ComponentData.PFAParameters when built and written back by TransferDataToExternalObjects.
' Construction clears a pulse location that does not point to a junction of type 3 or 17.
' IsEquivalentTo and GetMyDifferencesListRelativeTo compare two instances in two subsections,
' pulse setup and positive displacement pump settings, and some fields count only when a mode
' field selects them. Status grades each subsection from FORMMDI.pfaAccess, the pulse source and
' whether the pump units exist. The private string functions build the text shown in the
' differences list.
Namespace AnalysisSetup

    Friend Class PulsationData
        Inherits DataSection

#Region "Variable declarations"

        ''' <summary>
        ''' All pulse, filter and pump values live here; equality, differences and status are all
        ''' worked out from this one value.
        ''' </summary>
        Friend PFAData As PFAParamsStruct
        ''' <summary>
        ''' This count and MinDurationSeconds start at -1 in the constructor and are not read by any
        ''' member here.
        ''' </summary>
        Friend MinSectionCount As Integer
        Friend MinDurationSeconds As Single
        Friend PulsationSummarySuccessful_xStream As Boolean

#End Region
#Region "Constructor/destructor"

        ''' <summary>
        ''' Loads the current global parameters, then checks the saved pulse location against the
        ''' junction list before the section is used.
        ''' </summary>
        Public Sub New()

            PFAData.CopyMeFrom(ComponentData.PFAParameters)

            ' A tag of 0 means no location was chosen, so the junction lookup runs only for a
            ' positive tag.
            If PFAData.PFAPulseLocationTag > 0 Then
                Dim JctIndex As Integer = JctIndexFromTag(PFAData.PFAPulseLocationTag)
                ' And binds tighter than OrElse, so the location is cleared when no junction has
                ' the tag, or when it has a type other than 3 or 17. Example: a tag whose junction
                ' has type 5 resets both the tag and the index to 0.
                If JctIndex <= 0 OrElse Not (JctObj(JctIndex).JctType = 3) And Not (JctObj(JctIndex).JctType = 17) Then
                    PFAData.PFAPulseLocationJctIndex = 0
                    PFAData.PFAPulseLocationTag = 0
                End If
            End If
            ' Set after the location check and not taken from the globals.
            MinSectionCount = -1
            MinDurationSeconds = -1

        End Sub

#End Region

#Region "Data retrieval procedures"

        ''' <summary>
        ''' Copies PFAData and the summary flag; the two minimum fields keep their own values. Input
        ''' that is not a PulsationData changes nothing.
        ''' </summary>
        Friend Overrides Sub CopyMeFrom(ByVal PulsationDataIn As DataSection, Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP)
            Dim PulsationDataObj As PulsationData

            PulsationDataObj = TryCast(PulsationDataIn, PulsationData)

            If PulsationDataObj IsNot Nothing Then

                With PulsationDataObj

                    PFAData.CopyMeFrom(PulsationDataObj.PFAData)
                    PulsationSummarySuccessful_xStream = .PulsationSummarySuccessful_xStream

                End With

            End If

        End Sub


        ''' <summary>
        ''' Returns False for input that is not a PulsationData; a SubSection outside the two
        ''' pulsation subsections and the whole group returns True without comparing.
        ''' </summary>
        Friend Overrides Function IsEquivalentTo(ByVal PulsationDataIn As DataSection, Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As Boolean
            Dim PulsationDataObj As PulsationData
            Dim PFAPars As PFAParamsStruct

            PulsationDataObj = TryCast(PulsationDataIn, PulsationData)

            If PulsationDataObj IsNot Nothing Then

                PFAPars = PulsationDataObj.PFAData

                If (SubSection = Section.PFA_PulseSetup) Or (SubSection = Section.ALL_SECTIONS_IN_GROUP) Then

                    If Not (PFAData.PFAPulseLocationTag = PFAPars.PFAPulseLocationTag) Then Return False

                    ' Not applies only to the first comparison, so a change in either the start
                    ' time or its units makes the sections differ.
                    If Not (PFAData.PFAPulseStartTime = PFAPars.PFAPulseStartTime) Or (PFAData.PFAPulseStartTimeUnits <> PFAPars.PFAPulseStartTimeUnits) Then Return False

                    If Not (PFAData.PFAPulseMagnitudeType = PFAPars.PFAPulseMagnitudeType) Then Return False
                    ' Magnitude type 0 is shown as Automatic, so its value and units count only
                    ' for other types; two Automatic setups with different stored values are
                    ' equal.
                    If PFAData.PFAPulseMagnitudeType <> 0 Then
                        If Not (PFAData.PFAPulseMagnitudeValue = PFAPars.PFAPulseMagnitudeValue) Or (PFAData.PFAPulseMagnitudeUnits <> PFAPars.PFAPulseMagnitudeUnits) Then Return False
                    End If

                    If Not (PFAData.PFAPulseSource = PFAPars.PFAPulseSource) Then Return False
                    ' Head count, speed and speed buffer count only when the source is a positive
                    ' displacement pump.
                    If PFAData.PFAPulseSource = PFAPulseSourceEnum.PFAPulseSourcePDPump Then
                        If Not (PFAData.PFAPumpNumHeads = PFAPars.PFAPumpNumHeads) Then Return False
                        If Not (PFAData.PFAPumpSpeed = PFAPars.PFAPumpSpeed) Then Return False
                        If Not (PFAData.PFAPumpSpeedBuffer = PFAPars.PFAPumpSpeedBuffer) Then Return False
                    End If

                    If Not (PFAData.PFAUseFiltering = PFAPars.PFAUseFiltering) Then Return False
                    If Not (PFAData.PFAFilterType = PFAPars.PFAFilterType) Then Return False
                    If Not (PFAData.PFAFilterOrder = PFAPars.PFAFilterOrder) Then Return False
                    If Not (PFAData.PFAFilterRipple = PFAPars.PFAFilterRipple) Then Return False
                    If Not (PFAData.PFACutoffFequencyType = PFAPars.PFACutoffFequencyType) Then Return False
                    ' The cutoff frequency is compared only when its type is user-specified.
                    If PFAData.PFACutoffFequencyType = pfacutofftypeEnum.pfacutofftypeUser Then
                        If Not (PFAData.PFACutoffFrequency = PFAPars.PFACutoffFrequency) Then Return False
                    End If

                End If

                ' Every pump value and its units are compared whatever the pulse source is.
                If (SubSection = Section.PFA_PDPumpSettings) Or (SubSection = Section.ALL_SECTIONS_IN_GROUP) Then

                    If Not (PFAData.PFAPumpMinRPM = PFAPars.PFAPumpMinRPM) Then Return False
                    If Not (PFAData.PFAPumpBore = PFAPars.PFAPumpBore) Then Return False
                    If Not (PFAData.PFAPumpStroke = PFAPars.PFAPumpStroke) Then Return False
                    If Not (PFAData.PFAPumpRodLength = PFAPars.PFAPumpRodLength) Then Return False
                    If Not (PFAData.PFAPumpClearance = PFAPars.PFAPumpClearance) Then Return False
                    If Not (PFAData.PFAPumpSuctionPress = PFAPars.PFAPumpSuctionPress) Then Return False
                    If Not (PFAData.PFAPumpDischargePress = PFAPars.PFAPumpDischargePress) Then Return False

                    If Not (PFAData.PFAPumpMinRPMUnits = PFAPars.PFAPumpMinRPMUnits) Then Return False
                    If Not (PFAData.PFAPumpBoreUnits = PFAPars.PFAPumpBoreUnits) Then Return False
                    If Not (PFAData.PFAPumpStrokeUnits = PFAPars.PFAPumpStrokeUnits) Then Return False
                    If Not (PFAData.PFAPumpRodLengthUnits = PFAPars.PFAPumpRodLengthUnits) Then Return False
                    If Not (PFAData.PFAPumpClearanceUnits = PFAPars.PFAPumpClearanceUnits) Then Return False
                    If Not (PFAData.PFAPumpSuctionPressUnits = PFAPars.PFAPumpSuctionPressUnits) Then Return False
                    If Not (PFAData.PFAPumpDischargePressUnits = PFAPars.PFAPumpDischargePressUnits) Then Return False


                End If

            Else
                Return False
            End If

            Return True

        End Function


        ''' <summary>
        ''' The other object's value is always passed to GetDifferenceStringForInput before this
        ''' object's. A leading line break is added only when something differs, so no change gives
        ''' an empty builder.
        ''' </summary>
        Friend Overrides Function GetMyDifferencesListRelativeTo(ByVal PulsationDataIn As DataSection, Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As Text.StringBuilder
            Dim DifferencesList As New System.Text.StringBuilder
            Dim PulsationDataObj As PulsationData

            PulsationDataObj = TryCast(PulsationDataIn, PulsationData)

            If PulsationDataObj IsNot Nothing Then
                With PulsationDataObj

                    If (SubSection = Section.PFA_PulseSetup) Or (SubSection = Section.ALL_SECTIONS_IN_GROUP) Then

                        ' Only the other object's tag is shown as Undefined when it is 0; this
                        ' object's tag is printed as a number.
                        If Not (PFAData.PFAPulseLocationTag = .PFAData.PFAPulseLocationTag) Then DifferencesList.AppendLine(GetDifferenceStringForInput("Pulse Applied At", If(.PFAData.PFAPulseLocationTag = 0, "Undefined", CStr(.PFAData.PFAPulseLocationTag)), CStr(PFAData.PFAPulseLocationTag)))

                        If Not (PFAData.PFAPulseStartTime = .PFAData.PFAPulseStartTime) Or
                           (PFAData.PFAPulseStartTimeUnits <> .PFAData.PFAPulseStartTimeUnits) Then
                            DifferencesList.AppendLine(GetDifferenceStringForInput("Pulse Start Time",
                                                                                   .PFAData.PFAPulseStartTime & " " & .PFAData.PFAPulseStartTimeUnits,
                                                                                   PFAData.PFAPulseStartTime & " " & PFAData.PFAPulseStartTimeUnits))
                        End If

                        ' These four fields are compared through their display strings, so a
                        ' change counts only if it changes the text; for example a different
                        ' magnitude value while the type is 0 still gives Automatic on both sides.
                        If PulseMagnitudeString() <> .PulseMagnitudeString() Then DifferencesList.AppendLine(GetDifferenceStringForInput("Pulse Magnitude", .PulseMagnitudeString, PulseMagnitudeString))
                        If PulseSourceString() <> .PulseSourceString() Then DifferencesList.AppendLine(GetDifferenceStringForInput("Pulse Source", .PulseSourceString, PulseSourceString))
                        If LowPassFilteringString() <> .LowPassFilteringString() Then DifferencesList.AppendLine(GetDifferenceStringForInput("Low-Pass Filtering", .LowPassFilteringString, LowPassFilteringString))
                        If CutoffFrequencyString() <> .CutoffFrequencyString() Then DifferencesList.AppendLine(GetDifferenceStringForInput("Cutoff Frequency", .CutoffFrequencyString, CutoffFrequencyString))

                    End If

                    If (SubSection = Section.PFA_PDPumpSettings) Or (SubSection = Section.ALL_SECTIONS_IN_GROUP) Then

                        ' Inside this block a leading dot means the other object's PFAData, and a
                        ' bare PFAData means this object's.
                        With .PFAData

                            If Not (PFAData.PFAPumpMinRPM = .PFAPumpMinRPM) Or (PFAData.PFAPumpMinRPMUnits <> .PFAPumpMinRPMUnits) Then DifferencesList.AppendLine(GetDifferenceStringForInput("Minimum Pump Speed", .PFAPumpMinRPM & " RPM", PFAData.PFAPumpMinRPM & "RPM"))
                            If Not (PFAData.PFAPumpBore = .PFAPumpBore) Or (PFAData.PFAPumpBoreUnits <> .PFAPumpBoreUnits) Then DifferencesList.AppendLine(GetDifferenceStringForInput("Bore", .PFAPumpBore & " " & .PFAPumpBoreUnits, PFAData.PFAPumpBore & " " & PFAData.PFAPumpBoreUnits))
                            If Not (PFAData.PFAPumpStroke = .PFAPumpStroke) Or (PFAData.PFAPumpStrokeUnits <> .PFAPumpStrokeUnits) Then DifferencesList.AppendLine(GetDifferenceStringForInput("Stroke", .PFAPumpStroke & " " & .PFAPumpStrokeUnits, PFAData.PFAPumpStroke & " " & PFAData.PFAPumpStrokeUnits))
                            If Not (PFAData.PFAPumpRodLength = .PFAPumpRodLength) Or (PFAData.PFAPumpRodLengthUnits <> .PFAPumpRodLengthUnits) Then DifferencesList.AppendLine(GetDifferenceStringForInput("Rod Length", .PFAPumpRodLength & " " & .PFAPumpRodLengthUnits, PFAData.PFAPumpRodLength & " " & PFAData.PFAPumpRodLengthUnits))
                            If Not (PFAData.PFAPumpClearance = .PFAPumpClearance) Or (PFAData.PFAPumpClearanceUnits <> .PFAPumpClearanceUnits) Then DifferencesList.AppendLine(GetDifferenceStringForInput("Clearance", .PFAPumpClearance & "%", PFAData.PFAPumpClearance & "%"))
                            If Not (PFAData.PFAPumpSuctionPress = .PFAPumpSuctionPress) Or (PFAData.PFAPumpSuctionPressUnits <> .PFAPumpSuctionPressUnits) Then DifferencesList.AppendLine(GetDifferenceStringForInput("Suction Pressure", .PFAPumpSuctionPress & " " & .PFAPumpSuctionPressUnits, PFAData.PFAPumpSuctionPress & " " & PFAData.PFAPumpSuctionPressUnits))
                            If Not (PFAData.PFAPumpDischargePress = .PFAPumpDischargePress) Or (PFAData.PFAPumpDischargePressUnits <> .PFAPumpDischargePressUnits) Then DifferencesList.AppendLine(GetDifferenceStringForInput("Discharge Pressure", .PFAPumpDischargePress & " " & .PFAPumpDischargePressUnits, PFAData.PFAPumpDischargePress & " " & PFAData.PFAPumpDischargePressUnits))

                        End With

                    End If

                End With
            End If

            ' Puts the list on a new line after whatever text the caller places before it.
            If DifferencesList.Length > 0 Then DifferencesList.Insert(0, ControlChars.CrLf)

            Return DifferencesList

        End Function


        ''' <summary>
        ''' Writes this section's copy back to the global parameters that the constructor read.
        ''' </summary>
        Friend Overrides Sub TransferDataToExternalObjects(Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP)

            PFAParameters.CopyMeFrom(PFAData)

        End Sub


        ''' <summary>
        ''' A SubSection that no Case matches leaves the result at the default value of the Status
        ''' enum.
        ''' </summary>
        Friend Overrides Function Status(Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As Status

            Select Case SubSection

                Case Section.PFA_PulseSetup

                    Status = PulseSetupStatus()

                Case Section.PFA_PDPumpSettings

                    Status = PDPumpStatus()

                Case Section.ALL_SECTIONS_IN_GROUP

                    ' Starts at Defined, unlike the goal seek group, and changes only to Undefined
                    ' if a valid subsection has any other status.
                    Status = Status.Defined
                    For Section As Section = Section.PFA_PulseSetup To Section.PFA_PDPumpSettings
                        If IsAnalysisSetupSectionValidForApp(Section) Then
                            If Not Me.Status(Section) = Status.Defined And
                               Not Me.Status(Section) = Status.OptionalDefault And
                               Not Me.Status(Section) = Status.OptionalUserDefined Then Status = Status.Undefined
                        End If
                    Next

            End Select

        End Function


        ''' <summary>
        ''' Pulse setup has no validation of its own: it is OptionalDefault when pulsation is
        ''' ignored and Defined otherwise.
        ''' </summary>
        Private Function PulseSetupStatus() As Status

            If FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessIgnore Then
                Return Status.OptionalDefault
            Else
                Return Status.Defined
            End If

        End Function


        ''' <summary>
        ''' Checks are made in order: ignored access, then a source of Other, which does not need
        ''' pump data, then each pump unit in turn.
        ''' </summary>
        Private Function PDPumpStatus() As Status

            If FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessIgnore Then
                Return Status.OptionalDefault

            ElseIf PFAData.PFAPulseSource = PFAPulseSourceEnum.PFAPulseSourceOther Then
                ' With a source of Other the pump units are not checked, so missing pump units
                ' still give Defined.
                Return Status.Defined

            Else
                ' The first pump unit that fails UnitsExist makes the subsection Undefined; the
                ' numeric pump values are not range-checked.
                With PFAData
                    If Not UnitsExist(.PFAPumpMinRPMUnits) Then Return Status.Undefined
                    If Not UnitsExist(.PFAPumpBoreUnits) Then Return Status.Undefined
                    If Not UnitsExist(.PFAPumpStrokeUnits) Then Return Status.Undefined
                    If Not UnitsExist(.PFAPumpRodLengthUnits) Then Return Status.Undefined
                    If Not UnitsExist(.PFAPumpClearanceUnits) Then Return Status.Undefined
                    If Not UnitsExist(.PFAPumpSuctionPressUnits) Then Return Status.Undefined
                    If Not UnitsExist(.PFAPumpDischargePressUnits) Then Return Status.Undefined
                    Return Status.Defined
                End With
            End If

        End Function


#End Region
#Region "Data transformation procedures"

        ''' <summary>
        ''' Example: type 0 gives "Automatic", and any other type gives "User (value units)".
        ''' </summary>
        Private Function PulseMagnitudeString() As String


            If PFAData.PFAPulseMagnitudeType = 0 Then
                Return "Automatic"
            Else
                Return "User (" & PFAData.PFAPulseMagnitudeValue & " " & PFAData.PFAPulseMagnitudeUnits & ")"
            End If

        End Function


        ''' <summary>
        ''' Head count, speed and buffer appear only for the pump source, matching the fields
        ''' IsEquivalentTo compares under that source.
        ''' </summary>
        Private Function PulseSourceString() As String

            If PFAData.PFAPulseSource = PFAPulseSourceEnum.PFAPulseSourcePDPump Then
                Return "Positive Displacement Pump (Num Heads = " & PFAData.PFAPumpNumHeads & ", Pump Speed = " & PFAData.PFAPumpSpeed & " RPM, Speed Buffer = " & PFAData.PFAPumpSpeedBuffer & " %)"
            Else
                Return "Other"
            End If

        End Function


        ''' <summary>
        ''' When filtering is on, the text includes the order and ripple but not PFAFilterType; when
        ''' it is off, the result is "None" whatever the other filter fields hold.
        ''' </summary>
        Private Function LowPassFilteringString() As String

            If PFAData.PFAUseFiltering Then
                Return "Filter Type = Chebyshev, Order = " & PFAData.PFAFilterOrder & ", Ripple Allowed = " & PFAData.PFAFilterRipple
            Else
                Return "None"
            End If

        End Function


        ''' <summary>
        ''' Both branches include PFACutoffFrequency in the text, so a stored frequency change shows
        ''' up here under either cutoff type.
        ''' </summary>
        Private Function CutoffFrequencyString() As String

            If PFAData.PFACutoffFequencyType = pfacutofftypeEnum.pfacutofftypeUser Then
                Return "User Specified (" & PFAData.PFACutoffFrequency & ")"
            Else
                Return "PD Pump Characteristics (" & PFAData.PFACutoffFrequency & ")"
            End If

        End Function


        Friend Sub SyncInternalData()


        End Sub


#End Region

    End Class


End Namespace
