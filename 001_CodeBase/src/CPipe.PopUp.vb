' Builds the list of text lines shown in a pipe's popup and data grid, and also edits the pipe's
' list of constraint names, appends to its error list, copies shape, material and wall data from
' another pipe, and renumbers the pipe. FillPopUp writes two arrays side by side: the returned
' text lines and the class array ListItemData, which holds the numeric code of the property each
' line shows. The counter k is raised before each write, so filled entries run from 1 to k and
' slot 0 stays empty. NumPopUpLines is set to the final k. The constraint routines keep
' mvarConstraintName 1-based and sized to match mvarNumConstraints. CopyMeFromMST holds LoadFlag
' True while it copies fields and puts back the caller's value at the end.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts

Partial Friend Class CPipe

    'This function computes the array of strings needed to display the ToolTip
    'for placing the cursor over this pipe on the workspace
    Public Function FillPopUp(ByVal TypeFlag As GlobalMod.PopUpConstants)
        ' Any failing lookup or formatting call is skipped and filling carries on, so the caller
        ' still gets the array with whatever lines were written.
        On Error Resume Next

        ' Both arrays run from 0 to MaxLines, giving 101 slots whatever the pipe holds; the number
        ' of lines actually used is reported separately in NumPopUpLines.
        Dim MaxLines As Integer = 100
        Dim PopUp_Renamed(MaxLines) As String
        ' ListItemData is a class-level array that is cleared here on every call, so codes from an
        ' earlier popup never mix with this one; entry k gives the property code for text line k.
        ReDim ListItemData(MaxLines)

        Dim i, j, k As Integer
        Dim NoData As String
        Dim n As Single
        Dim str As String
        Dim LenUnit As String
        Dim vArea As Single
        ' Shown in place of a value whose units string is missing, so a blank or half-entered
        ' field reads as "Unspecified" and not as a bare number.
        NoData = "Unspecified"

        k = 0

        ' The name line is added only when the pipe has a name; unnamed pipes start straight at
        ' the next line.
        If Len(mvarName) > 0 Then
            k += 1
            PopUp_Renamed(k) = "Name: " & mvarName
            ListItemData(k) = 1
        End If

        'ShowNameNum indicates if the pipe number is to be shown on the workspace
        If TypeFlag >= 1 Then
            ' A TypeFlag of 1 or more asks for the fuller listing, which adds lines such as this
            ' one that the short popup leaves out.
            k += 1
            PopUp_Renamed(k) = "Show on Workspace: "
            ListItemData(k) = 2
            If ShowNameNum = 0 Then
                PopUp_Renamed(k) = PopUp_Renamed(k) & "No Label Text"
            Else
                str = ""
                ' IsTextShownOnWksp is queried with the single-bit values 1, 2, 4 and 8, so any
                ' mix of label parts can be on; for example, with bits 1 and 4 on, the line reads
                ' "Number, Size".
                If IsTextShownOnWksp(1) Then str = "Number"
                If IsTextShownOnWksp(2) Then
                    ' A comma is added only when an earlier part is already in str, so the first
                    ' part never gets a leading separator.
                    If Len(str) > 0 Then str = str & ", "
                    str = str & "Name"
                End If
                If IsTextShownOnWksp(4) Then
                    If Len(str) > 0 Then str = str & ", "
                    str = str & "Size"
                End If
                If IsTextShownOnWksp(8) Then
                    If Len(str) > 0 Then str = str & ", "
                    str = str & "Schedule"
                End If
                PopUp_Renamed(k) = PopUp_Renamed(k) & str
            End If
        End If

        'Show the pipe's special condition
        k += 1
        ' The slot is taken before the condition is known; a SpecialCondition other than 0 or 1
        ' leaves the line as the bare label.
        PopUp_Renamed(k) = "Special Condition: "
        ListItemData(k) = 3
        Select Case SpecialCondition

            Case 0
                If TypeFlag >= 1 Then
                    PopUp_Renamed(k) = PopUp_Renamed(k) & " None"
                Else
                    ' In the short popup a pipe with no special condition gets no line, so k is
                    ' stepped back and the Material line below overwrites this slot and its code.
                    k = k - 1
                End If

            Case 1
                PopUp_Renamed(k) = PopUp_Renamed(k) & " Closed"

        End Select

        k += 1
        PopUp_Renamed(k) = "Material: "
        ListItemData(k) = 4
        ' The material line is always present and falls back to "Unspecified" when no material is
        ' set.
        If Not CommonStrings.EmptyString(Material) Then
            PopUp_Renamed(k) = PopUp_Renamed(k) & Material
        Else
            PopUp_Renamed(k) = PopUp_Renamed(k) & NoData
        End If
        If Not CommonStrings.EmptyString(Size) Then
            k += 1
            PopUp_Renamed(k) = "Nominal Size: " & Size
            ListItemData(k) = 5
        End If

        If Not CommonStrings.EmptyString(MaterialType) Then
            k += 1
            PopUp_Renamed(k) = "Type: " & MaterialType
            ListItemData(k) = 6
        End If

        'Pipe length
        k += 1
        PopUp_Renamed(k) = "Length= "
        ListItemData(k) = 7
        ' LengthTotal is shown only when length units are set; without units the number alone
        ' would mean nothing.
        If CommonStrings.UnitsExist(mvarLengthUnits) Then
            PopUp_Renamed(k) = PopUp_Renamed(k) & CommonStrings.ToSTR(Me.LengthTotal) & " " & mvarLengthUnits
        Else
            PopUp_Renamed(k) = PopUp_Renamed(k) & NoData
        End If

        'Pipe Geometry
        k += 1
        PopUp_Renamed(k) = "Geometry: "
        ListItemData(k) = 8
        ' The geometry name comes from PIPEMod.GeometryText, and the same Geometry value picks
        ' which dimension lines follow.
        PopUp_Renamed(k) = PopUp_Renamed(k) & PIPEMod.GeometryText(Geometry)

        ' Dimensions are listed when the material is user specified or empty, since those pipes
        ' carry their own sizes, or when all data was asked for.
        If Me.Material = "(User Specified)" Or EmptyString(Me.Material) Or (TypeFlag = GlobalMod.PopUpConstants.popupAllData) Then
            k += 1
            ' Each geometry labels its dimensions differently: 0 uses the inner diameter, 1, 2 and
            ' 4 each show NonCylinderDimension1 and 2, and 3 shows NonCylinderDimension1 only.
            ' Geometries 0 to 3 share code 9, while duct width and height get their own codes, 66
            ' and 67.
            Select Case Geometry
                Case 0
                    ListItemData(k) = 9
                    PopUp_Renamed(k) = "Inner Diameter= "
                    If UnitsExist(mvarIDUnits) Then
                        PopUp_Renamed(k) = "Inner Diameter= " & ToSTR(mvarID) & " " & mvarIDUnits
                    Else
                        PopUp_Renamed(k) = PopUp_Renamed(k) & NoData
                    End If

                Case 1
                    PopUp_Renamed(k) = "Outer Pipe ID= "
                    ListItemData(k) = 9
                    If UnitsExist(NonCylinderDimension1Units) Then
                        PopUp_Renamed(k) = PopUp_Renamed(k) & ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units
                    Else
                        PopUp_Renamed(k) = PopUp_Renamed(k) & NoData
                    End If
                    ' The second dimension gets its own line, so k moves on once more inside this
                    ' case.
                    k += 1
                    PopUp_Renamed(k) = "Inner Pipe OD= "
                    ListItemData(k) = 9
                    If UnitsExist(NonCylinderDimension2Units) Then
                        PopUp_Renamed(k) = PopUp_Renamed(k) & ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units
                    Else
                        PopUp_Renamed(k) = PopUp_Renamed(k) & NoData
                    End If

                Case 2
                    ListItemData(k) = 9
                    PopUp_Renamed(k) = "Flow Area= "
                    If UnitsExist(NonCylinderDimension1Units) Then
                        PopUp_Renamed(k) = PopUp_Renamed(k) & ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units
                    Else
                        PopUp_Renamed(k) = PopUp_Renamed(k) & NoData
                    End If
                    k += 1
                    PopUp_Renamed(k) = "Wetted Perimeter= "
                    ListItemData(k) = 9
                    If UnitsExist(NonCylinderDimension2Units) Then
                        PopUp_Renamed(k) = PopUp_Renamed(k) & ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units
                    Else
                        PopUp_Renamed(k) = PopUp_Renamed(k) & NoData
                    End If

                Case 3
                    ListItemData(k) = 9
                    PopUp_Renamed(k) = "Coil Diameter= "
                    If UnitsExist(NonCylinderDimension1Units) Then
                        PopUp_Renamed(k) = PopUp_Renamed(k) & ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units
                    Else
                        PopUp_Renamed(k) = PopUp_Renamed(k) & NoData
                    End If

                Case 4
                    PopUp_Renamed(k) = "Duct Width= "
                    ListItemData(k) = 66
                    If UnitsExist(NonCylinderDimension1Units) Then
                        PopUp_Renamed(k) = PopUp_Renamed(k) & ToSTR(NonCylinderDimension1) & " " & NonCylinderDimension1Units
                    Else
                        PopUp_Renamed(k) = PopUp_Renamed(k) & NoData
                    End If
                    k += 1
                    PopUp_Renamed(k) = "Duct Height= "
                    ListItemData(k) = 67
                    If UnitsExist(NonCylinderDimension2Units) Then
                        PopUp_Renamed(k) = PopUp_Renamed(k) & ToSTR(NonCylinderDimension2) & " " & NonCylinderDimension2Units
                    Else
                        PopUp_Renamed(k) = PopUp_Renamed(k) & NoData
                    End If

            End Select
        End If

        ' The parallel-pipe count is shown in the short popup only when it is above 1; a single
        ' pipe is assumed there.
        If NumParallelPipes > 1 Or TypeFlag >= 1 Then
            k += 1
            ListItemData(k) = 12
            PopUp_Renamed(k) = "Number of Parallel Pipes= " & ToSTR(mvarNumParallelPipes)
        End If

        k += 1
        ListItemData(k) = 11
        ' An empty RoughnessDB means the roughness was typed in and not taken from a data set.
        If EmptyString(RoughnessDB) Then
            PopUp_Renamed(k) = "Friction Data Set= User-specified"
        Else
            PopUp_Renamed(k) = "Friction Data Set= " & mvarRoughnessDB
        End If

        ' All roughness lines share code 11 with the data-set line. Types 0, 1, 3 and 4 show the
        ' stored number with their own label. Types 2 and 5 to 9 show only the text from
        ' PIPEMod.GetRoughText.
        Select Case mvarRoughnessType 'Set up the roughness text line
            Case 0 'Absolute roughness
                k += 1
                PopUp_Renamed(k) = "Roughness= "
                ListItemData(k) = 11
                If UnitsExist(mvarRoughnessUnits) Then
                    PopUp_Renamed(k) = PopUp_Renamed(k) & ToSTR(mvarRoughness) & " " & mvarRoughnessUnits
                Else
                    PopUp_Renamed(k) = PopUp_Renamed(k) & NoData
                End If

            Case 1 'Relative roughness
                k += 1
                PopUp_Renamed(k) = "Roughness (e/D)= " & ToSTR(mvarRoughness) & " (Relative)"
                ListItemData(k) = 11

            Case 2
                k += 1
                PopUp_Renamed(k) = "Roughness= " & PIPEMod.GetRoughText(mvarRoughnessType)
                ListItemData(k) = 11

            Case 3 'Hazen-Williams C factor
                k += 1
                PopUp_Renamed(k) = "C Hazen Williams= " & ToSTR(mvarRoughness)
                ListItemData(k) = 11

            Case 4 'Friction factor
                k += 1
                PopUp_Renamed(k) = "Friction Factor= " & ToSTR(mvarRoughness)
                ListItemData(k) = 11

            Case 5, 6, 7, 8, 9
                k += 1
                PopUp_Renamed(k) = "Roughness= " & PIPEMod.GetRoughText(mvarRoughnessType)
                ListItemData(k) = 11

        End Select

        If TypeFlag >= 1 Then
            k += 1
            ' Color.Empty and a thickness of -1 both mean the pipe uses the workspace drawing
            ' defaults.
            If PipeColor = Color.Empty Then
                PopUp_Renamed(k) = "Pipe Color = Workspace default"
            Else
                PopUp_Renamed(k) = "Pipe Color = User defined"
            End If
            ListItemData(k) = 75

            k += 1
            If PipeThickness = -1 Then
                PopUp_Renamed(k) = "Pipe Thickness = Workspace default"
            Else
                PopUp_Renamed(k) = "Pipe Thickness = " & ToSTR(PipeThickness)
            End If
            ListItemData(k) = 77

        End If

        ' The system-wide loss method decides how added losses are reported: as extra equivalent
        ' length, or otherwise as a K value.
        Select Case COMPDATA.SystemData.AltLossFactorMethod
            Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English, GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric 'Using equivalent length method
                ' Added equivalent length is stored in feet. A line appears only when it is
                ' positive and is converted when the metric method is used; for example, 10 feet
                ' times a factor of 0.3048 gives 3.048 meters.
                If PipeTotalEquivLengthFeet > 0 Then
                    If COMPDATA.SystemData.AltLossFactorMethod = GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric Then
                        n = UNITS.Convert_From_Feet("meters") * PipeTotalEquivLengthFeet
                        LenUnit = "meters"
                    Else
                        n = PipeTotalEquivLengthFeet
                        LenUnit = "feet"
                    End If
                    k += 1
                    PopUp_Renamed(k) = "Total Added Equivalent Length= " & ToSTR(n) & " " & LenUnit
                    ListItemData(k) = 13
                End If
            Case Else
                ' A negative mvarLosses hides the K line. Pipes with dynamic losses show
                ' "Variable" because no single K applies.
                If Me.mvarLosses >= 0 Then
                    k += 1
                    If Me.PipeHasDynamicLosses Then
                        PopUp_Renamed(k) = "Fittings/Losses K= Variable"
                    Else
                        PopUp_Renamed(k) = "Fittings/Losses K= " & ToSTR(Me.mvarLosses)
                    End If
                    ListItemData(k) = 13
                End If
        End Select

        ' Design factors are shown in the short popup only when they differ from their neutral
        ' value of 1, and the scaling factor below only when it is not 0.
        If TypeFlag >= 1 Or Me.DesignFactor(GlobalMod.diaChangeEnum.diaInput) <> 1.0# Then
            'Show the design factor for the pipe
            k += 1
            PopUp_Renamed(k) = "Design Factor= " & ToSTR(Me.DesignFactor(GlobalMod.diaChangeEnum.diaInput))
            ListItemData(k) = 53
        End If

        If TypeFlag >= 1 Or Me.DesignFactorLosses <> 1.0# Then
            'Show the design factor for the pipe losses
            k += 1
            PopUp_Renamed(k) = "Design Factor For Losses= " & ToSTR(Me.DesignFactorLosses)
            ListItemData(k) = 54
        End If

        ' The heat-transfer design factor is relevant only when heat transfer is modeled, so it is
        ' skipped entirely otherwise.
        If OUTPUT.IsHeatTransferModeled Then
            If TypeFlag >= 1 Or Me.DesignFactorHeatTransfer <> 1.0# Then
                k += 1
                PopUp_Renamed(k) = "Design Factor Heat Transfer= " & ToSTR(Me.DesignFactorHeatTransfer)
                ListItemData(k) = 51
            End If
        End If

        If TypeFlag >= 1 Or Me.ScalingFactor(GlobalMod.diaChangeEnum.diaInput) <> 0 Then
            'Show the scaling factor for the pipe
            k += 1
            PopUp_Renamed(k) = "Scaling Factor= " & ToSTR(Me.ScalingFactor(GlobalMod.diaChangeEnum.diaInput)) & "%"
            ListItemData(k) = 104
        End If


        ' The model line is always written. Each case appends the model name and, when its units
        ' are set, adds a follow-up value line.
        k += 1
        PopUp_Renamed(k) = "Heat Transfer Model: "
        ListItemData(k) = 25

        Select Case Me.HeatTransferModel

            Case 1
                PopUp_Renamed(k) = PopUp_Renamed(k) & "Isothermal"
                If UnitsExist(mvarAmbientTemperatureUnits) Then
                    k += 1
                    PopUp_Renamed(k) = "Ambient Temperature= " & ToSTR(mvarAmbientTemperature) & " " & mvarAmbientTemperatureUnits
                    ListItemData(k) = 25
                End If

            Case 0
                PopUp_Renamed(k) = PopUp_Renamed(k) & "Adiabatic"

            Case 3
                PopUp_Renamed(k) = PopUp_Renamed(k) & "Constant Heat Flux"
                If UnitsExist(mvarU_Units) Then
                    k = k + 1
                    PopUp_Renamed(k) = "Heat Flux= " & ToSTR(U) & " " & mvarU_Units
                    ListItemData(k) = 21
                End If

            Case 4
                PopUp_Renamed(k) = PopUp_Renamed(k) & "Constant Heat Rate"
                If UnitsExist(mvarU_Units) Then
                    k = k + 1
                    PopUp_Renamed(k) = "Heat Rate= " & ToSTR(U) & " " & mvarU_Units
                    ListItemData(k) = 21
                End If

            Case 2
                PopUp_Renamed(k) = PopUp_Renamed(k) & "Convective Heat Transfer"
                If UnitsExist(mvarAmbientTemperatureUnits) Then
                    k = k + 1
                    PopUp_Renamed(k) = "Ambient Temperature= " & ToSTR(mvarAmbientTemperature) & " " & mvarAmbientTemperatureUnits
                    ListItemData(k) = 25
                End If

            Case 5
                PopUp_Renamed(k) = PopUp_Renamed(k) & "Convective Heat Transfer and Heat Flux"
                If UnitsExist(mvarAmbientTemperatureUnits) Then
                    k = k + 1
                    ' Unlike the other cases, the case 5 values are formatted with CStr instead of
                    ' ToSTR.
                    PopUp_Renamed(k) = "Ambient Temperature= " & CStr(mvarAmbientTemperature) & " " & mvarAmbientTemperatureUnits
                    ListItemData(k) = 25
                End If
                If UnitsExist(mvarHeatFluxWithConvectionUnits) Then
                    k = k + 1
                    PopUp_Renamed(k) = "Heat Flux= " & CStr(mvarHeatFluxWithConvection) & " " & mvarHeatFluxWithConvectionUnits
                    ListItemData(k) = 25
                End If

        End Select

        ' This is a header line with code 70. It appears only in the fuller listing and only when
        ' heat transfer is modeled.
        If TypeFlag >= 1 And OUTPUT.IsHeatTransferModeled() Then
            k = k + 1
            PopUp_Renamed(k) = "Heat Transfer Resistance Data"
            ListItemData(k) = 70
        End If

        ' Wavespeed and pipe wall data are listed only for the transient analysis type checked
        ' here.
        If GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeTransientWH Then 'Wavespeed has to be modeled
            k = k + 1
            If Me.WavespeedSource = 0 Then
                PopUp_Renamed(k) = "Wavespeed: User Specified"
            Else
                PopUp_Renamed(k) = "Wavespeed: Calculated"
            End If
            ListItemData(k) = 136

            ' A wavespeed without units or not above zero is reported as "Unspecified", so this
            ' line is written in every transient case.
            If UnitsExist(WavespeedUnits) And Me.Wavespeed > 0 Then
                k = k + 1
                PopUp_Renamed(k) = "Wavespeed= " & ToSTR(Wavespeed) & " " & WavespeedUnits
                ListItemData(k) = 135
            Else
                k = k + 1
                PopUp_Renamed(k) = "Wavespeed= " & NoData
                ListItemData(k) = 135
            End If

            ' Wall thickness, modulus and Poisson ratio are listed for user-specified material or
            ' in the fuller listing. Each gets a line even when its units are missing.
            If Me.Material = "(User Specified)" Or (TypeFlag >= 1) Then 'Display thickness and Young's modulus

                If UnitsExist(WallThicknessUnits) Then
                    k = k + 1
                    PopUp_Renamed(k) = "Wall Thickness= " & ToSTR(Me.WallThickness) & " " & WallThicknessUnits
                    ListItemData(k) = 130
                Else
                    k = k + 1
                    PopUp_Renamed(k) = "Wall Thickness= " & NoData
                    ListItemData(k) = 130
                End If

                If UnitsExist(ModulusElasticityUnits) Then
                    k = k + 1
                    PopUp_Renamed(k) = "Modulus of Elasticity= " & ToSTR(ModulusElasticity) & " " & ModulusElasticityUnits
                    ListItemData(k) = 131
                Else
                    k = k + 1
                    PopUp_Renamed(k) = "Modulus of Elasticity= " & NoData
                    ListItemData(k) = 131
                End If

                k = k + 1
                PopUp_Renamed(k) = "Poisson Ratio= " & ToSTR(Me.PoissonRatio)
                ListItemData(k) = 132

            End If

            ' Restraint data is shown only for a calculated wavespeed (source 1). The restraint
            ' constant line appears only when positive, and the type line always appears.
            If Me.WavespeedSource = 1 Then 'Calculated, so show restraint data
                If Me.RestraintValue > 0 Then
                    k = k + 1
                    ' The slot at the new k has not been written yet, so the concatenation yields
                    ' just the new text.
                    PopUp_Renamed(k) = PopUp_Renamed(k) & "Restraint Constant= " & ToSTR(Me.RestraintValue)
                    ListItemData(k) = 134
                End If
                k = k + 1
                PopUp_Renamed(k) = PopUp_Renamed(k) & "Restraint Type= " & PIPEMod.GetRestraintText(Me.RestraintType, True)
                ListItemData(k) = 133
            End If

        End If

        ' The initial flow guess appears only in the fuller listing.
        If TypeFlag >= 1 Then
            k += 1
            PopUp_Renamed(k) = "Initial Flow= "
            ListItemData(k) = 28
            If UnitsExist(InitialFlowUnits) Then
                PopUp_Renamed(k) = PopUp_Renamed(k) & ToSTR(InitialFlow) & " " & InitialFlowUnits
            Else
                PopUp_Renamed(k) = PopUp_Renamed(k) & NoData
            End If
        End If

        If GlobalMod.IsAutomatedSizingUsedAny() Then
            ' The optimize flag chooses the sizing lines. Flag 5 reports "Sized", 1 reports
            ' "Dependent Design Case", 2 and 3 report cost levels, and any other value reports
            ' "None".
            Select Case mvarOptimizeFlag
                Case 5 'User defined, so report so
                    k += 1
                    ListItemData(k) = 30
                    PopUp_Renamed(k) = "Sizing Level= Sized"

                    k += 1
                    ListItemData(k) = 31
                    PopUp_Renamed(k) = "Pipe Range= " & PipeSizeRangeName

                    k += 1
                    ListItemData(k) = 33
                    ' LinkData 0 means no link and -1 marks this pipe as the link basis. Any other
                    ' value is a tag number, which is turned into an array index before the linked
                    ' pipe can be named.
                    If Me.LinkData = 0 Then
                        PopUp_Renamed(k) = "Pipe Link= No Link"
                    Else
                        If Me.LinkData = -1 Then
                            PopUp_Renamed(k) = "Pipe Link= Link Basis Pipe"

                        Else
                            j = WORKMOD.PipeIndexFromTag(Me.LinkData) 'Get the index from the tag number

                            ' An index in 1 to MaxPipeIndex names the linked pipe; any other
                            ' result falls back to printing the raw tag with a "P" prefix.
                            If j > 0 And j <= GlobalMod.MaxPipeIndex Then
                                PopUp_Renamed(k) = "Pipe Link= Pipe " & GlobalMod.PipeObj(j).NumberAndName(True, 1, False) 'Report the linked pipe by name and number
                            Else
                                PopUp_Renamed(k) = "Pipe Link= Pipe P" & ToSTR(Me.LinkData) 'This should never happen
                            End If
                        End If
                    End If

                Case 1
                    k += 1
                    ListItemData(k) = 30
                    PopUp_Renamed(k) = "Sizing Level= Dependent Design Case"

                    k += 1
                    ListItemData(k) = 31
                    PopUp_Renamed(k) = "Pipe Range= " & PipeSizeRangeName

                    k += 1
                    ListItemData(k) = 33
                    ' Dependent pipes have no basis marker, so only 0 and a tag value are handled
                    ' here.
                    If Me.LinkData = 0 Then
                        PopUp_Renamed(k) = "Pipe Link= No Link"
                    Else
                        j = WORKMOD.PipeIndexFromTag(Me.LinkData) 'Get the index from the tag number

                        If j > 0 And j <= GlobalMod.MaxPipeIndex Then
                            PopUp_Renamed(k) = "Dependent Link= Pipe " & GlobalMod.PipeObj(j).NumberAndName(True, 1, False) 'Report the linked pipe by name and number
                        Else
                            PopUp_Renamed(k) = "Dependent Link= Pipe P" & ToSTR(Me.LinkData) 'This should never happen
                        End If
                    End If

                Case 2, 3
                    k += 1
                    ListItemData(k) = 30
                    If mvarOptimizeFlag = 3 Then
                        PopUp_Renamed(k) = "Sizing Level= Cost Used in Sizing"
                    Else
                        PopUp_Renamed(k) = "Sizing Level= Cost Report Only"
                    End If
                Case Else
                    k += 1
                    ListItemData(k) = 30
                    PopUp_Renamed(k) = "Sizing Level= None"
            End Select

            'All cases have this data!
            k += 1
            ListItemData(k) = 32
            PopUp_Renamed(k) = "# Constraints= " & ToSTR(Me.mvarNumConstraints)
            If NumConstraints = 1 Then PopUp_Renamed(k) = PopUp_Renamed(k) & " (" & mvarConstraintName(1) & ")"

            k += 1
            ListItemData(k) = 110
            ' Any nonzero ZeroCostIfOptIsInitial is reported as Yes.
            If ZeroCostIfOptIsInitial <> 0 Then
                PopUp_Renamed(k) = "Zero Cost If Intitial= Yes"
            Else
                PopUp_Renamed(k) = "Zero Cost If Intitial= No"
            End If

        ElseIf Optimization.ShowFullCostInfo() Then
            ' Without automated sizing, only whether the pipe is included in the cost report is
            ' shown, and only flag 2 counts as included.
            Select Case mvarOptimizeFlag
                Case 2
                    k += 1
                    ListItemData(k) = 30
                    PopUp_Renamed(k) = "Cost Report= Included"

                Case Else
                    k += 1
                    ListItemData(k) = 30
                    PopUp_Renamed(k) = "Cost Report= Not Included"

            End Select
        End If

        ' This block runs whenever full cost info is shown and the flag is 2 or more, whichever
        ' branch above was taken.
        If Optimization.ShowFullCostInfo() And mvarOptimizeFlag >= 2 Then
            k += 1
            ListItemData(k) = 34
            ' The database line has three outcomes: all connected databases, a count of the
            ' selected ones, or none.
            If IsAllCostDBsSelected() Then
                PopUp_Renamed(k) = "Cost Database= All Connected"
            ElseIf mvarNumCostDBsUsed > 0 Then
                PopUp_Renamed(k) = "Cost Database= " & ToSTR(mvarNumCostDBsUsed) & " Selected"
            Else
                PopUp_Renamed(k) = "Cost Database= None"
            End If

            'Report the cost multipliers
            If mvarCostMultUnits = "Percent" Then
                ' vArea holds the neutral multiplier value for the unit in use: 100 for percent
                ' and 1 otherwise. It is used only as the comparison baseline below.
                vArea = 100.0#
                str = "%"
            Else
                vArea = 1.0#
                str = ""
            End If


            For i = 1 To mvarNumCostMults
                ' A multiplier at its neutral value is hidden in the short popup; for example,
                ' with percent units a value of 100 is skipped and 150 is shown as "150%".
                If mvarCostMultValue(i) <> vArea Or TypeFlag >= 1 Then 'Show all multipliers on the data grid
                    k += 1
                    ' Type 0 is reported as the fittings/losses multiplier. Other types take their
                    ' name from Optimization.GetObjectiveCostTypeName, and their code depends on
                    ' whether they are material, installation or maintenance.
                    If mvarCostMultType(i) = 0 Then
                        PopUp_Renamed(k) = "Fittings/Losses Cost Multiplier= " & ToSTR(mvarCostMultValue(i)) & str
                        ListItemData(k) = 36
                    Else
                        PopUp_Renamed(k) = Optimization.GetObjectiveCostTypeName(mvarCostMultType(i), False) & " Cost Multiplier= " & ToSTR(mvarCostMultValue(i)) & str
                        Select Case mvarCostMultType(i)
                            Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial
                                ListItemData(k) = 35
                            Case GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation
                                ListItemData(k) = 37
                            Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance
                                ListItemData(k) = 38
                        End Select
                    End If
                End If
            Next

            'Show service duration if it is defined.
            If ServiceStart <> -9999 Then
                k += 1
                ListItemData(k) = 101
                PopUp_Renamed(k) = "Service Duration Start= " & ToSTR(ServiceStart) & " " & ServiceUnits
            ElseIf TypeFlag >= 1 Then
                k += 1
                ListItemData(k) = 101
                PopUp_Renamed(k) = "Service Duration Start= None"
            End If

            If ServiceEnd <> -9999 Then
                k += 1
                ListItemData(k) = 102
                PopUp_Renamed(k) = "Service Duration End= " & ToSTR(ServiceEnd) & " " & ServiceUnits
            ElseIf TypeFlag >= 1 Then
                k += 1
                ListItemData(k) = 102
                PopUp_Renamed(k) = "Service Duration End= None"
            End If

        End If

        If TypeFlag >= 1 Then
            k += 1
            ' The design alert line always appears in the fuller listing, showing either "none" or
            ' the number defined.
            If NumDesignAlerts = 0 Then
                PopUp_Renamed(k) = "Design Alerts (none)"
            Else
                PopUp_Renamed(k) = "Design Alerts (" & ToSTR(NumDesignAlerts) & " defined)"
            End If
            ListItemData(k) = 52
        End If

        If TypeFlag >= 1 Then
            ' Notes appear only as a header line with code 98 and only when notes exist; the note
            ' text itself is not added.
            If Not CommonStrings.EmptyString(Me.Notes) Then 'Show notes if available
                k += 1
                PopUp_Renamed(k) = "Notes"
                ListItemData(k) = 98
            End If
        End If

        ' The static pressure boundary line depends on a global availability flag as well as the
        ' fuller listing.
        If TypeFlag >= 1 And GlobalMod.PipeStaticPressureBoundaryAvailable Then
            k = k + 1
            ListItemData(k) = 69
            PopUp_Renamed(k) = "Static Pressure Boundary Data"
        End If

        'Don't show closed by in EXE file version
        If Not GlobalMod.EXE_Mode Then
            ' PipeClosedBy is added as its own line, as is, and only when it is non-empty and the
            ' program is not in EXE mode.
            If Len(PipeClosedBy) > 0 Then 'Add "closed by" message if appropriate
                k = k + 1
                PopUp_Renamed(k) = PipeClosedBy
                ListItemData(k) = 99
            End If
        End If

        ' Callers read NumPopUpLines to know how many entries, from 1, are filled; slots after it
        ' stay empty.
        NumPopUpLines = k
        FillPopUp = PopUp_Renamed
    End Function

    ''' <summary>
    ''' Removes the constraint at ConstraintIndex by moving each later name down one slot, clearing
    ''' the freed last slot, and shrinking the array to the new count. For example, with 3
    ''' constraints and index 1, names 2 and 3 move to slots 1 and 2, the loop ends with i at 3,
    ''' slot 3 is cleared, and the count becomes 2. It returns True.
    ''' </summary>
    Public Function RemoveConstraint(ByRef ConstraintName As String, ByRef ConstraintIndex As Integer) As Boolean

        Dim i As Integer
        ' Errors are skipped only in EXE mode; otherwise they reach the caller.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        If ConstraintIndex < mvarNumConstraints Then
            For i = ConstraintIndex To mvarNumConstraints - 1
                mvarConstraintName(i) = mvarConstraintName(i + 1)
            Next i
        End If
        mvarConstraintName(i) = ""
        mvarNumConstraints = mvarNumConstraints - 1
        ' ReDim Preserve keeps slots 0 to the new count, so the array bound stays equal to
        ' mvarNumConstraints.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        RemoveConstraint = True

    End Function

    ''' <summary>
    ''' Does a linear search of slots 1 to mvarNumConstraints with a plain = comparison. It stops at
    ''' the first match and returns its slot in ConstraintIndex. If nothing matches it returns False
    ''' and leaves ConstraintIndex unchanged.
    ''' </summary>
    Public Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = 0) As Boolean

        'To support the cost module.  Return if a constraint is present from an earlier run

        Dim j As Integer
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If


        FindConstraint = False
        For j = 1 To mvarNumConstraints
            If mvarConstraintName(j) = ConstraintName Then
                FindConstraint = True
                ConstraintIndex = j
                Exit Function
            End If
        Next j

    End Function
    ''' <summary>
    ''' Grows mvarErrorArray by one slot and stores the new entry at the new count. Because the
    ''' count is raised first, entries start at index 1 when the count starts at 0, and ReDim
    ''' Preserve keeps the earlier entries.
    ''' </summary>
    Private Function AddStringToErrorArray(ByRef NewErrorString As Object) As String
        mvarNumErrorArray = mvarNumErrorArray + 1
        ReDim Preserve mvarErrorArray(mvarNumErrorArray)
        mvarErrorArray(mvarNumErrorArray) = NewErrorString
    End Function

    ''' <summary>
    ''' Copies the shape dimensions, material, size, range name and wall data used for wavespeed
    ''' from OtherPipe. It then refreshes the heat-transfer wall thickness and convection
    ''' coefficients, and recomputes the flow area only when UpdateArea is True.
    ''' </summary>
    Public Sub CopyMeFromMST(ByRef OtherPipe As CPipe, Optional ByRef UpdateArea As Boolean = False) 'Overwrites a pipe with passed values

        Dim svLoadFlag As Boolean
        Dim diaChange As GlobalMod.diaChangeEnum
        Dim takeoutexcesswalls As Boolean

        ' The caller's LoadFlag is saved so it can be restored at the end whatever path the
        ' routine takes.
        svLoadFlag = LoadFlag 'Save the load flag for exit
        ' LoadFlag stays True while all fields are assigned one after another through this pipe's
        ' properties.
        LoadFlag = True
        With OtherPipe

            ID = .ID
            IDUnits = .IDUnits
            NonCylinderDimension1 = .NonCylinderDimension1
            NonCylinderDimension1Units = .NonCylinderDimension1Units
            NonCylinderDimension2 = .NonCylinderDimension2
            NonCylinderDimension2Units = .NonCylinderDimension2Units
            Material = .Material
            Geometry = .Geometry
            Size = .Size
            MaterialType = .MaterialType
            PipeSizeRangeName = .PipeSizeRangeName
            WallThickness = .WallThickness
            WallThicknessUnits = .WallThicknessUnits
            ModulusElasticity = .ModulusElasticity
            ModulusElasticityUnits = .ModulusElasticityUnits
            PoissonRatio = .PoissonRatio

        End With
        If UpdateArea Then
            ' LoadFlag is turned off before CalcPipeArea, which is told the change came from
            ' dimensional input and not to take out excess walls.
            LoadFlag = False
            diaChange = GlobalMod.diaChangeEnum.diaInput 'Assume dimensional data input
            takeoutexcesswalls = False
            CalcPipeArea(diaChange, takeoutexcesswalls)
        End If

        diaChange = GlobalMod.diaChangeEnum.diaInput 'Assume dimensional data input
        ' Runs whether or not the area was recomputed. When UpdateArea is False, LoadFlag is still
        ' True at this point.
        UpdateHTWallThickness(diaChange)

        UpdateConvCoefficients(0) 'Update coefficients for convection

        ' Restoring the saved value lets a caller that is already loading keep LoadFlag True after
        ' this copy.
        LoadFlag = svLoadFlag 'Restore the load flag

    End Sub

    ''' <summary>
    ''' Gives the pipe a new number, vdata. It updates the pipe tag register for the current
    ''' scenario path, the current scenario's entry, and the child scenarios, then marks graphics as
    ''' changed and updates the label. mvarNumber is assigned only after these calls.
    ''' </summary>
    Public Sub UpdateTagOnly(ByVal vdata As Integer)
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        ' These calls pass 0 and vdata as the tag pair, along with the current scenario path name
        ' and this pipe's index.
        Call COMPDATA.PipeTagRegister.ChangeTag(0, vdata, COMPDATA.ScenarioMgr.CurrentPathName, PipeIndex, 0)
        COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).ChangeScenarioJctPipe(COMPDATA.objtypesEnum.objtypePipe, 0, vdata, mvarName, 0)
        COMPDATA.ScenarioMgr.ChangeChildrenTags(2, COMPDATA.ScenarioMgr.CurrentPathName, 0, vdata, mvarName, 0)

        ' Setting GraphicsChange tells the rest of the program the workspace drawing has changed.
        GlobalMod.GraphicsChange = True

        UpdateLabel(True)
        mvarNumber = vdata

    End Sub

End Class
