' Keeps, for each scenario, a list of system-property lines that differ from the parent scenario's
' properties, and writes that list to an open file along with stored junction, archive and output
' lines. UpdateCurrentScenarioSysProps fills the parallel arrays mvarSysPropDataName and
' mvarSysPropDataLine and sets mvarNumSysPropLines. WriteScenarioFluids later prints exactly that
' many entries, so the update must run before the write for the output to be current. The other
' writers print a count line followed by lines already held in the class's arrays, in array index
' order. When EXE_Mode is set, every method moves past runtime errors instead of raising them.
Partial Friend Class CScenario


    ''' <summary>
    ''' Builds 1-based name/value pairs for the properties that differ from the parent's properties.
    ''' In a full build, every property is written whether or not it differs. ForceFullBuild is
    ''' ByRef but is only read here.
    ''' </summary>
    Public Sub UpdateCurrentScenarioSysProps(Optional ByRef ForceFullBuild As Boolean = False)

        ' When EXE_Mode is set, a failing statement is skipped and the rest of the list is still
        ' built, so a bad property gives a missing or partial entry rather than an exception.
        If EXE_Mode Then On Error Resume Next



        Dim I As Integer
        Dim C As Integer
        Dim ME_Pointer As Integer
        Dim Same As Boolean
        Dim FullBuild As Boolean


        ' C is the last filled index. Entries start at 1, and index 0 is never used.
        C = 0
        FullBuild = False


        ' A full build happens for the scenario at index 1 in the scenario manager, when the
        ' caller asks for it, or when DisconnectedFlag is set; any one of these is enough.
        If COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then
            FullBuild = True
        ElseIf ForceFullBuild Then
            FullBuild = True
        ElseIf DisconnectedFlag Then
            FullBuild = True
        End If


        ' Each single-property block follows the same pattern: bump C, grow both arrays with ReDim
        ' Preserve so earlier entries are kept, then store the label and the text form of the
        ' value.
        If ScenarioSysProps.DatabaseSource <> mvarParentSysProps.DatabaseSource Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Fluid Database Source"
            mvarSysPropDataLine(C) = ToSTR(ScenarioSysProps.DatabaseSource)
        End If

        ' Same becomes True when the fluid lists differ, either in count or in the name or type of
        ' any fluid at the same position.
        Same = False
        If ScenarioSysProps.NumberOfProjectFluids <> mvarParentSysProps.NumberOfProjectFluids Then
            Same = True
        Else
            For I = 1 To ScenarioSysProps.NumberOfProjectFluids
                If ScenarioSysProps.ProjectFluid(I).FluidName <> mvarParentSysProps.ProjectFluid(I).FluidName Then
                    Same = True
                ElseIf ScenarioSysProps.ProjectFluid(I).FluidType <> mvarParentSysProps.ProjectFluid(I).FluidType Then
                    Same = True
                End If
                If Same Then Exit For
            Next I
        End If
        ' The fluid block is all-or-nothing: one differing fluid rewrites the count and every
        ' fluid, not just the changed one.
        If Same Or FullBuild Then
            ME_Pointer = C + 1
            ' Reserves a header slot plus one slot per fluid in a single resize. Example: with C =
            ' 1 and 3 fluids, ME_Pointer = 2 and C becomes 5; slot 2 holds "Number of Fluids" and
            ' slots 3 to 5 hold "Fluid 1" to "Fluid 3".
            C = C + ScenarioSysProps.NumberOfProjectFluids + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(ME_Pointer) = "Number of Fluids"
            mvarSysPropDataLine(ME_Pointer) = ToSTR(ScenarioSysProps.NumberOfProjectFluids)
            For I = 1 To ScenarioSysProps.NumberOfProjectFluids
                mvarSysPropDataName(ME_Pointer + I) = "Fluid " & ToSTR(I)
                mvarSysPropDataLine(ME_Pointer + I) = ScenarioSysProps.ProjectFluid(I).BuildData(False, False)
            Next I
        End If


        If ScenarioSysProps.InterpolationAccuracy <> mvarParentSysProps.InterpolationAccuracy Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Interpolation Type"
            mvarSysPropDataLine(C) = ToSTR(ScenarioSysProps.InterpolationAccuracy)
        End If

        ' A value with units counts as changed when either the number or its units differ. The
        ' stored line is the number, a comma, then the units.
        If ScenarioSysProps.AmbientPressure <> mvarParentSysProps.AmbientPressure Or ScenarioSysProps.AmbientPressureUnits <> mvarParentSysProps.AmbientPressureUnits Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Ambient Pressure"
            mvarSysPropDataLine(C) = CDecimalWrite(ToSTR(ScenarioSysProps.AmbientPressure)) & "," & ScenarioSysProps.AmbientPressureUnits
        End If

        If ScenarioSysProps.AmbientPressureVariation <> mvarParentSysProps.AmbientPressureVariation Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Ambient Pressure Variation"
            mvarSysPropDataLine(C) = CDecimalWrite(ToSTR(ScenarioSysProps.AmbientPressureVariation))
        End If

        If ScenarioSysProps.AmbientPressSubZeroDensity <> mvarParentSysProps.AmbientPressSubZeroDensity Or ScenarioSysProps.AmbientPressSubZeroDensityUnits <> mvarParentSysProps.AmbientPressSubZeroDensityUnits Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Sub-zero Density"
            mvarSysPropDataLine(C) = CDecimalWrite(ToSTR(ScenarioSysProps.AmbientPressSubZeroDensity)) & "," & ScenarioSysProps.AmbientPressSubZeroDensityUnits
        End If

        ' The pressure table is compared through its serialized text from BuildDataSetData(True),
        ' so any difference in that text triggers the line.
        If ScenarioSysProps.AmbientPressureTable.BuildDataSetData(True) <> _
            mvarParentSysProps.AmbientPressureTable.BuildDataSetData(True) Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Ambient Pressure Table"
            mvarSysPropDataLine(C) = ScenarioSysProps.AmbientPressureTable.BuildDataSetData(True)
        End If


        If ScenarioSysProps.StateModel <> mvarParentSysProps.StateModel Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "StateModel"
            mvarSysPropDataLine(C) = ToSTR(ScenarioSysProps.StateModel)
        End If


        If ScenarioSysProps.EnthalpyModel <> mvarParentSysProps.EnthalpyModel Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "EnthalpyModel"
            mvarSysPropDataLine(C) = ToSTR(ScenarioSysProps.EnthalpyModel)
        End If

        If ScenarioSysProps.GammaAccuracy <> mvarParentSysProps.GammaAccuracy Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Gamma Accuracy"
            mvarSysPropDataLine(C) = ToSTR(ScenarioSysProps.GammaAccuracy)
        End If

        If ScenarioSysProps.GammaSource <> mvarParentSysProps.GammaSource Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Gamma Source"
            mvarSysPropDataLine(C) = ToSTR(ScenarioSysProps.GammaSource)
        End If

        If ScenarioSysProps.GammaUser <> mvarParentSysProps.GammaUser Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Gamma User"
            mvarSysPropDataLine(C) = ToSTR(ScenarioSysProps.GammaUser)
        End If

        If ScenarioSysProps.CompressibilityFactorUser <> mvarParentSysProps.CompressibilityFactorUser Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Z User"
            mvarSysPropDataLine(C) = ToSTR(ScenarioSysProps.CompressibilityFactorUser)
        End If


        If ScenarioSysProps.SonicSpeedAccuracy <> mvarParentSysProps.SonicSpeedAccuracy Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Sonic Accuracy"
            mvarSysPropDataLine(C) = ToSTR(ScenarioSysProps.SonicSpeedAccuracy)
        End If


        If ScenarioSysProps.FractionUnitsType <> mvarParentSysProps.FractionUnitsType Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Fraction Units Type"
            mvarSysPropDataLine(C) = ToSTR(ScenarioSysProps.FractionUnitsType)
        End If


        If ScenarioSysProps.AccelerationSource <> mvarParentSysProps.AccelerationSource Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Acceleration Source"
            mvarSysPropDataLine(C) = ToSTR(ScenarioSysProps.AccelerationSource)
        End If


        If ScenarioSysProps.Gravity <> mvarParentSysProps.Gravity Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "Gravity"
            mvarSysPropDataLine(C) = CDecimalWrite(ToSTR(ScenarioSysProps.Gravity))
        End If


        ' Slurry lines are skipped entirely when SlurryMode() is slurrymodeNone, even during a
        ' full build.
        If SlurryMode() <> slurrymodeEnum.slurrymodeNone Then
            If ScenarioSysProps.SlurryType <> mvarParentSysProps.SlurryType Or FullBuild Then
                C = C + 1
                ReDim Preserve mvarSysPropDataName(C)
                ReDim Preserve mvarSysPropDataLine(C)
                mvarSysPropDataName(C) = "Slurry Type"
                mvarSysPropDataLine(C) = CDecimalWrite(ToSTR(ScenarioSysProps.SlurryType))
            End If
            If ScenarioSysProps.SlurryCalcMethod <> mvarParentSysProps.SlurryCalcMethod Or FullBuild Then
                C = C + 1
                ReDim Preserve mvarSysPropDataName(C)
                ReDim Preserve mvarSysPropDataLine(C)
                mvarSysPropDataName(C) = "Slurry Calc Method"
                mvarSysPropDataLine(C) = CDecimalWrite(ToSTR(ScenarioSysProps.SlurryCalcMethod))
            End If
        End If


        If ScenarioSysProps.ReTransLam <> mvarParentSysProps.ReTransLam Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "ReTransLam"
            mvarSysPropDataLine(C) = CDecimalWrite(ToSTR(ScenarioSysProps.ReTransLam))
        End If


        If ScenarioSysProps.ReTransTurb <> mvarParentSysProps.ReTransTurb Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "ReTransTurb"
            mvarSysPropDataLine(C) = CDecimalWrite(ToSTR(ScenarioSysProps.ReTransTurb))
        End If


        If ScenarioSysProps.STPPressure <> mvarParentSysProps.STPPressure Or ScenarioSysProps.STPPressureUnits <> mvarParentSysProps.STPPressureUnits Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "STP Pressure"
            mvarSysPropDataLine(C) = CDecimalWrite(ToSTR(ScenarioSysProps.STPPressure)) & "," & ScenarioSysProps.STPPressureUnits
        End If

        If ScenarioSysProps.STPTemperature <> mvarParentSysProps.STPTemperature Or ScenarioSysProps.STPTemperatureUnits <> mvarParentSysProps.STPTemperatureUnits Or FullBuild Then
            C = C + 1
            ReDim Preserve mvarSysPropDataName(C)
            ReDim Preserve mvarSysPropDataLine(C)
            mvarSysPropDataName(C) = "STP Temperature"
            mvarSysPropDataLine(C) = CDecimalWrite(ToSTR(ScenarioSysProps.STPTemperature)) & "," & ScenarioSysProps.STPTemperatureUnits
        End If

        ' The arrays are only ever grown, never shrunk, so entries above C from a longer earlier
        ' build stay in memory. This count is what limits WriteScenarioFluids to the current
        ' entries.
        mvarNumSysPropLines = C
    End Sub


    ''' <summary>
    ''' Prints the list built by UpdateCurrentScenarioSysProps as "Name= value" lines, after a blank
    ''' line and a section header.
    ''' </summary>
    Public Sub WriteScenarioFluids(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim SectionHdr As String
        Dim K As Integer
        Dim TempStr As String



        ' A scenario with no differing properties writes no section at all, not even the header.
        If mvarNumSysPropLines = 0 Then Exit Sub


        ' Scenario 1 gets the plain header; other scenarios include their number and Name. For
        ' example, scenario 3 gives "[FLUID DATA -- SCENARIO #3 -- " followed by Name and "]".
        If ScenarioNum = 1 Then
            SectionHdr = "[FLUID DATA]"
        Else
            SectionHdr = "[FLUID DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If


        PrintLine(FileNum, "")
        PrintLine(FileNum, SectionHdr)




        For K = 1 To mvarNumSysPropLines
            TempStr = mvarSysPropDataName(K) & "= " & mvarSysPropDataLine(K)
            PrintLine(FileNum, TempStr)
        Next K


    End Sub

    ''' <summary>
    ''' Writes the junction count, then entries 1 to NumScenarioJcts of mvarScenarioJctData exactly
    ''' as stored.
    ''' </summary>
    Public Sub WriteScenarioJctData(ByRef FileNum As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim J As Integer

        PrintLine(FileNum, "NumberOfJunctions= " & ToSTR(NumScenarioJcts))

        For J = 1 To NumScenarioJcts
            PrintLine(FileNum, mvarScenarioJctData(J))
        Next J

    End Sub

    ''' <summary>
    ''' Writes transient messages, taken only from the last archive set, the one at index
    ''' mvarNumArchiveSets.
    ''' </summary>
    Public Sub WriteScenarioArchiveMessage(ByRef FileNum As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim M As Integer

        ' Messages are written only for transient XTS analysis with at least one archive set.
        ' Otherwise a zero count is still written, so the NumberOfMessages line appears either
        ' way.
        If mvarNumArchiveSets >= 1 And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then

            ' Each message line is the junction tag, a comma, then the message text.
            PrintLine(FileNum, "NumberOfMessages= " & ToSTR(mvarTransientMessageArchiveNumber(mvarNumArchiveSets)))
            For M = 1 To mvarTransientMessageArchiveNumber(mvarNumArchiveSets)
                PrintLine(FileNum, ToSTR(mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, M)) & "," & mvarTransientMessageArchive(mvarNumArchiveSets, M))
            Next M

        Else

            PrintLine(FileNum, "NumberOfMessages= " & "0")

        End If
    End Sub

    ''' <summary>
    ''' For each archive set, writes numbered lines such as "GeneralData 2= ...". Which keys appear
    ''' for each set depends on the analysis type and on automated sizing.
    ''' </summary>
    Public Sub WriteScenarioArchiveInfo(ByRef FileNum As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        PrintLine(FileNum, "NumberOfArchiveSets= " & ToSTR(mvarNumArchiveSets))

        For I = 1 To mvarNumArchiveSets
            PrintLine(FileNum, "GeneralData " & ToSTR(I) & "= " & mvarGeneralDataArchive(I))
            PrintLine(FileNum, "SpecialValve " & ToSTR(I) & "= " & mvarSpecialValveChange(I))
            ' TransientJctExtrapolation lines appear only in transient XTS analysis.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                PrintLine(FileNum, "TransientJctExtrapolation " & ToSTR(I) & "= " & mvarTransientJctExtrapolation(I))
            End If
            ' A GenOptData line is written for each set only when IsAutomatedSizingUsedAny()
            ' returns True.
            If IsAutomatedSizingUsedAny() Then PrintLine(FileNum, "GenOptData " & ToSTR(I) & "= " & mvarGenOptDataArchive(I))
        Next I


    End Sub

    ''' <summary>
    ''' The count line gives the number of pipes per set, not the total number of lines written; the
    ''' total is sets times pipes.
    ''' </summary>
    Public Sub WriteScenarioArchivePipeData(ByRef FileNum As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        Dim J As Integer

        PrintLine(FileNum, "NumberOfArchivePipes= " & ToSTR(mvarNumArchivePipes))
        ' Lines are written in set-major order: all pipes of set 1, then all pipes of set 2.
        ' Example: 2 sets and 3 pipes write 6 lines, reading mvarPipeArchiveData as (pipe, set).
        For I = 1 To mvarNumArchiveSets
            For J = 1 To mvarNumArchivePipes
                PrintLine(FileNum, mvarPipeArchiveData(J, I))
            Next J
        Next I

    End Sub

    ''' <summary>
    ''' Uses the same layout as the pipe archive: a per-set junction count, then every junction of
    ''' set 1, then every junction of set 2, reading mvarJctArchiveData as (junction, set).
    ''' </summary>
    Public Sub WriteScenarioArchiveJctData(ByRef FileNum As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        Dim J As Integer

        PrintLine(FileNum, "NumberOfArchiveJcts= " & ToSTR(mvarNumArchiveJcts))
        For J = 1 To mvarNumArchiveSets
            For I = 1 To mvarNumArchiveJcts
                PrintLine(FileNum, mvarJctArchiveData(I, J))
            Next I
        Next J

    End Sub

    ''' <summary>
    ''' Prints stored output name/value pairs under a section header. Nothing is written when there
    ''' are no output lines.
    ''' </summary>
    Public Sub WriteScenarioOutput(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        Dim SectionHdr As String

        If mvarNumOutputLines = 0 Then Exit Sub


        ' Scenario 1 takes its header from DatabaseObj(1).GetDBSectionHeader(4, False). Other
        ' scenarios build one with their number and Name, in the same form as the fluid section.
        If ScenarioNum = 1 Then
            SectionHdr = DatabaseObj(1).GetDBSectionHeader(4, False)
        Else
            SectionHdr = "[OUTPUT -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If


        PrintLine(FileNum, "")
        PrintLine(FileNum, SectionHdr)


        For I = 1 To mvarNumOutputLines
            PrintLine(FileNum, mvarOutputDataName(I) & "= " & mvarOutputDataLine(I))
        Next I

    End Sub

End Class
