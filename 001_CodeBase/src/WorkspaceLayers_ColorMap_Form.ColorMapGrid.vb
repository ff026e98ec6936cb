' Builds the parameter list, the color grid and the color editing behind a workspace layer's color
' map. The parameter list is filled according to the application number. Each entry's display text
' is also stored in GroupEnumByParameterName, so the output group of the chosen entry can be
' looked up later by that text. Generating a map copies the selected parameter, units, condition
' count and absolute-value option into LocalColorMapInfo, which builds the map, writes it into
' GRD_ColorMap and applies it to the workspace. Editing a color goes through a color dialog and a
' duplicate check against the colors already in LocalColorMapInfo before the map is changed and
' reloaded.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class WorkspaceLayers_ColorMap_Form
    Inherits System.Windows.Forms.UserControl

    'ColorMap Variables
    Private Sub LoadColorMapList()
        'Adds contents into the colormap Parameter list box with the key being the item text
        'and the value (used for sorting and storing) being an identifier "ColorMapParameterFlagConst".
        'Non-contiguous key values will be automatically added (and not used).
        'Do not use 100 or 10000 because of group identification.

        Dim LocalAppNumber As Integer
        ' Response only serves as the argument to GetAppNumber; its contents are not read anywhere
        ' in this method.
        Dim Response As String = ""

        ' The application number read here drives both Select Case blocks below, so it decides
        ' which entries the list gets and which output group each one belongs to.
        LocalAppNumber = Common_Mod.GetAppNumber(Response)

        ' Every SetColorMapParamListItem call must fall between BindStart and BindEnd, so new
        ' calls belong above the BindEnd at the end of this method.
        CMB_Parameter.BindStart()  '*** Prevent redraw of listbox during AddItem [call BindEnd when complete]

        'Choose outputs that apply given the application being used
        Select Case LocalAppNumber
            ' Application numbers 6, 16 and 20 get the longest set of pipe-group entries. Numbers
            ' 9 and 20 also get transient entries from the second Select Case below, so those two
            ' show both groups.
            Case 6, 16, 20
                'atmospheric pressure and water level
                Dim nConst As Integer
                ' Each entry's list value is the index into ComponentData.PipeOutputParams. That
                ' value later becomes LocalColorMapInfo.ParamID when a map is generated.
                nConst = 1 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'HG
                nConst = 2 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'EL
                'velocity
                nConst = 4 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'VEL
                nConst = 5 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'QD
                nConst = 6 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'IPS
                'velocity head
                nConst = 8 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'VHD
                nConst = 9 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'VH
                'hydraulic grade
                nConst = 11 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'HG
                nConst = 12 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'EL
                nConst = 14 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'PHD
                nConst = 15 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'PH
                'major losses
                nConst = 17 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'HGF
                nConst = 18 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'PHF
                nConst = 19 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'HFL
                'minor losses
                nConst = 20 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'HML
                nConst = 21 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'HG
                nConst = 22 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'PHM
                nConst = 23 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'PH
                'misc heads
                nConst = 24 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'HPF
                nConst = 25 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'HO
                'froude number
                nConst = 32 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'CD
                nConst = 33 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'FR
                'reynolds number
                nConst = 35 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'AVS
                nConst = 36 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'RE
                'capacity
                nConst = 38 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'QMX
                nConst = 39 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'ICC
                'depth
                nConst = 40 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'ID
                nConst = 42 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'IPS
                nConst = 43 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'ID
                nConst = 45 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'ICD
                'shear stress
                nConst = 50 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'ASU
                nConst = 51 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'THT
                'air and water demand
                nConst = 53 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'ADEN
                nConst = 54 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'WDEM
                'sediment related
                nConst = 59 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'GSX
                nConst = 60 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'CSL
                'spray angle
                nConst = 62 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'THE
                'test reg position
                nConst = 63 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'IPOS
                'turb intens
                nConst = 65 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'TI0
                'air parameters
                nConst = 66 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'QA
                'tv und
                nConst = 69 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'TVU
                nConst = 70 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'TVV
                'rouse number
                nConst = 71 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'RU
                'cavitation konst
                nConst = 72 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'FKOND
                'cavitation parameter
                nConst = 73 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'SIGMA
                'flow regime
                nConst = 75 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'IRG
                'abrasive surface level
                nConst = 76 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'EL_ASL
                ' Safety Factor
                nConst = 78 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'HG_UHGC
                ' Entry 168 is added among 78 to 80 rather than in numeric order. The entries are
                ' added in the order written here.
                nConst = 79 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'PRE_CT
                nConst = 80 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'UHGS
                nConst = 168 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'ARA
                ' Fluid Float Pig Params
                nConst = 81 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'PPP_DP
                nConst = 83 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'PPP_FR
                nConst = 84 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'PPP_FT
                nConst = 85 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'PPP_FP
                nConst = 86 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'PPP_V

                nConst = 87 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'PPP_x
                nConst = 88 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'PPP_xDist
                nConst = 93 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'PPP_dp
                nConst = 94 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'PPP_xP
                nConst = 96 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'PPP_Ad
                nConst = 97 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'PPP_VD

                nConst = 102 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'OIL_FR
                nConst = 103 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'ADENL
                nConst = 104 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'VG

                nConst = 107 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'heat soak params

                nConst = 135 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'HSDLS
                nConst = 136 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'hstep
                nConst = 137 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'hslug(i)
                nConst = 152 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe) 'svt

                nConst = 153 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe) 'pref

                ' Entries 165 to 167 and 123 to 126 are added with no trailing label. They still
                ' take their display text from PipeOutputParams like every other entry.
                nConst = 165 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)
                nConst = 166 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)
                nConst = 167 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)
                nConst = 123 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)
                nConst = 124 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)
                nConst = 125 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)
                nConst = 126 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)

            ' Application numbers 1 and 11 get a shorter pipe list, added in a different order
            ' from the list above. Both cases add entry 23, but the constant appears only once per
            ' case.
            Case 1, 11
                'hydraulic grade
                Dim nConst As Integer
                nConst = 104 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'VG
                nConst = 23 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'PH
                nConst = 69 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'TVU
                nConst = 70 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'TVV
                nConst = 103 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'ADENL
                nConst = 102 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'OIL_FR
                nConst = 81 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'PPP_DP

                ' Safety Factor
                nConst = 22 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'PHM
                'velocity
                nConst = 8 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'VHD
                nConst = 9 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'VH

                nConst = 14 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'PHD
                nConst = 15 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'PH
                nConst = 11 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'HG
                nConst = 12 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'EL
                nConst = 89 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'TVPR
                nConst = 38 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)        'QMX
                'sediment related
                nConst = 35 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'AVS
                nConst = 36 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'RE

                'wave speed
                nConst = 7 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'DC
                nConst = 3 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'EL

                nConst = 153 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe) 'pref

                nConst = 165 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)
                nConst = 166 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)
                nConst = 167 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)

            ' Application number 9 gets a subset of the list for 1 and 11. It leaves out 69, 70,
            ' 81, 38, 35, 36, 153 and 165 to 167.
            Case 9

                'hydraulic grade
                Dim nConst As Integer
                nConst = 104 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'VG
                nConst = 23 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'PH
                nConst = 103 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'ADENL
                nConst = 102 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)  'OIL_FR

                ' Safety Factor
                nConst = 22 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)        'PHM
                'velocity
                nConst = 8 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'VHD
                nConst = 9 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'VH

                nConst = 14 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'PHD
                nConst = 15 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'PH
                nConst = 11 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'HG
                nConst = 12 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'EL
                nConst = 89 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'TVPR

                'wave speed
                nConst = 7 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)      'DC
                nConst = 3 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipe)       'EL

        End Select

        ' This second pass adds transient-group entries, and only for application numbers 9 and
        ' 20. Any other number keeps just the pipe entries from the first pass.
        Select Case LocalAppNumber
            Case 9
                Dim nConst As Integer
                ' Application 9 uses a fixed set of transient indexes: 1 to 14 and 31.
                nConst = 1 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)     'HG
                nConst = 2 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)     'EL
                nConst = 3 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)     'TH
                nConst = 4 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)     'VEL
                nConst = 5 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)     'QD
                nConst = 6 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)     'IPS
                nConst = 7 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)      'DC
                nConst = 8 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)     'VHD
                nConst = 9 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)     'VH
                nConst = 10 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)    'PHF
                nConst = 11 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)    'HG
                nConst = 12 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)    'EL
                nConst = 13 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)    'PHD
                nConst = 14 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)    'PH
                nConst = 31 : SetColorMapParamListItem(nConst, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)    'TV

            ' Application 20 does not use a fixed set. It scans transient output parameters 1 to
            ' 53 and keeps those whose SpecialOptions match the current transient settings.
            Case 20
                ' ******* OutPutParams *******************

                For i As Integer = 1 To 53
                    ' miscResult is set again on every pass, because each branch of the Select
                    ' Case below assigns it.
                    Dim miscResult As Boolean
                    With ComponentData.PipeTransOutputParams(i)
                        ' SpecialOptions 0 always qualifies. Values 1 and 8 need a cavitation
                        ' model above zero, value 2 needs it to be zero, and value 7 needs
                        ' settling slurry mode. Any other value excludes the entry. For example,
                        ' an entry with SpecialOptions 2 is skipped while CavitationModel is 1.
                        Select Case .SpecialOptions
                            Case 0
                                miscResult = True
                            Case 1
                                miscResult = ComponentData.TransientControl.CavitationModel > 0
                            Case 2
                                miscResult = ComponentData.TransientControl.CavitationModel = 0
                            Case 7
                                miscResult = Workspace_Mod.IsSettlingSlurryMode()
                            Case 8
                                miscResult = ComponentData.TransientControl.CavitationModel > 0
                            Case Else
                                miscResult = False
                        End Select
                        If miscResult Then
                            If .ID <> 15 Then  ' H pressure head is not required at the moment.
                                ' The loop index i, not .ID, is passed as the constant, so the
                                ' list value is the position in PipeTransOutputParams.
                                SetColorMapParamListItem(i, ComponentData.OutputParamGroupEnum.paramGroupPipeTransient)
                            End If
                        End If
                    End With
                Next i
        End Select

        ' BindEnd pairs with the BindStart call above and lets the list redraw with everything
        ' that was added.
        CMB_Parameter.BindEnd()
        ' The selection is cleared before the first item is chosen. If no case matched the
        ' application number, the list stays empty.
        CMB_Parameter.SelectedIndex = -1 ' Deselect Items
        ' Any exception raised while selecting the first item is ignored. The list is then left
        ' with no selection.
        Try
            CMB_Parameter.AFTListSetSelectedItem(0, True)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Writes the two text headers of the color map grid and fixes the column widths. The parameter
    ''' column shows the selected parameter name, or "Parameter" when nothing is selected, with the
    ''' units on a second line when the units list is enabled and has a selection. For example,
    ''' "Velocity" with units "feet/sec" gives "Velocity" over "(feet/sec)".
    ''' </summary>
    Private Sub SetColorMapGridHeading()
        'COMMENTS: This procedure sets the grid headings of the color map grid.
        Dim Response As String
        ' In EXE_Mode a failing line is skipped and the method goes on to the next one. Otherwise
        ' errors reach the caller.
        If EXE_Mode Then On Error Resume Next

        With CMB_Parameter
            If .SelectedIndex >= 0 Then
                Response = Trim$(.Text)
            Else
                Response = "Parameter"
            End If
        End With

        With CMB_Units
            If .Enabled And .SelectedIndex >= 0 Then
                Response = Response & vbCrLf & "(" & Trim$(.Text) & ")"
            End If
        End With

        With GRD_ColorMap
            ' Row 0 is raised to 30 so that both two-line headers fit.
            .RowHeight(0) = 30
            .Cell(CellPropertySettings.flexcpText, 0, 2) = Response
            ' The color column header is built from the localized words for "Pipe" and "Color",
            ' joined by a line break.
            Response = $"{LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe")}{vbCrLf}{LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Color")}"
            .Cell(CellPropertySettings.flexcpText, 0, 3) = Response
            ' AutoSizeCols runs first so the fixed widths set after it win. Column 0 stays hidden
            ' at width 0, and ExtendLastCol stretches column 3 across the remaining width.
            .AutoSizeCols()
            .ColWidth(0) = 0 'Hide column 0
            .ColWidth(1) = 35
            .ExtendLastCol = True

        End With

    End Sub
    ''' <summary>
    ''' A list entry's display text doubles as its key in GroupEnumByParameterName.
    ''' AutoColorMapRoutine finds the group again through AFTListSelectedNameText, so the text given
    ''' to AFTListAdd and to Add must match exactly.
    ''' </summary>
    Private Sub SetColorMapParamListItem(ByRef OutputConst As Integer, ByVal GroupEnum As ComponentData.OutputParamGroupEnum)
        'COMMENTS: Loads the color map parameter combobox to include all parameters that are available
        'PARAMETERS: The index constant of the gragh output, the group the output belongs to
        If EXE_Mode Then On Error Resume Next

        Dim Response As String = ""

        ' For any application number other than the two checked here, one entry is added, named
        ' from PipeOutputParams, whatever the group.
        If GetAppNumber(Response) <> appNumbers.appNumberImpulse And GetAppNumber(Response) <> appNumbers.appNumberXStream Then
            CMB_Parameter.AFTListAdd(ComponentData.PipeOutputParams(OutputConst).OutputCtrlName, OutputConst)
            GroupEnumByParameterName.Add(ComponentData.PipeOutputParams(OutputConst).OutputCtrlName, GroupEnum)
        Else
            ' For the two application numbers checked above, pipe-group entries are added as
            ' usual. Any other group gets a separate Max entry and Min entry for the same
            ' parameter.
            With CMB_Parameter
                Select Case GroupEnum
                    Case ComponentData.OutputParamGroupEnum.paramGroupPipe
                        .AFTListAdd(ComponentData.PipeOutputParams(OutputConst).OutputCtrlName, OutputConst)
                        GroupEnumByParameterName.Add(ComponentData.PipeOutputParams(OutputConst).OutputCtrlName, GroupEnum)
                    Case Else
                        'Add max and min options
                        .AFTListAdd($"{LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Max")} {ComponentData.PipeTransOutputParams(OutputConst).OutputCtrlName}", OutputConst)
                        ' The Min entry stores the negated index, so the sign of the list value
                        ' tells the two apart. For transient index 4, Max stores 4 and Min stores
                        ' -4, and that value becomes ParamID when a map is generated.
                        .AFTListAdd($"{LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Min")} {ComponentData.PipeTransOutputParams(OutputConst).OutputCtrlName}", -OutputConst)

                        'Add them to the group dict
                        GroupEnumByParameterName.Add($"{LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Max")} {ComponentData.PipeTransOutputParams(OutputConst).OutputCtrlName}", GroupEnum)
                        ' Both the Max and Min texts are recorded with the same group, so either
                        ' selection resolves to the transient group.
                        GroupEnumByParameterName.Add($"{LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Min")} {ComponentData.PipeTransOutputParams(OutputConst).OutputCtrlName}", GroupEnum)
                End Select
            End With
        End If

    End Sub
    ''' <summary>
    ''' Resets GRD_ColorMap to a header row only, then sets up headers, alignment and widths. Color
    ''' rows are added later by LocalColorMapInfo.LoadColorMapIntoGrid.
    ''' </summary>
    Private Sub SetupColorMapGrid()
        'NOTES: Centers headers  07-13-1998; should be filled in during the load
        'DOES: Ensures that the grid is setup properly
        If EXE_Mode Then On Error Resume Next

        With GRD_ColorMap
            ' After Clear and Rows = 1, only header row 0 remains. Row counts elsewhere include
            ' this header, so Rows > 1 means at least one color row.
            .Clear()
            .Rows = 1
            .Cols = 4 ' column 0 is not visible, but used to store the color index

            ' The current row is moved to the header row before the heading is written.
            .Row = 0
            SetColorMapGridHeading()

            ' All four columns are centered, both in the fixed header and in the data cells.
            .FixedAlignment(0) = AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(0) = AlignmentSettings.flexAlignCenterCenter
            .FixedAlignment(1) = AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(1) = AlignmentSettings.flexAlignCenterCenter
            .FixedAlignment(2) = AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(2) = AlignmentSettings.flexAlignCenterCenter
            .FixedAlignment(3) = AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(3) = AlignmentSettings.flexAlignCenterCenter

            .Col = 1
            ' Widths are set again here after auto-sizing, matching SetColorMapGridHeading, so
            ' column 0 stays hidden.
            .AutoSizeCols()
            .ColWidth(0) = 0 'Hide column 0
            .ColWidth(1) = 35

        End With

    End Sub

    ''' <summary>
    ''' The reverse button is enabled only when the grid has at least two color rows below the
    ''' header, because one row has nothing to reverse.
    ''' </summary>
    Private Sub GRD_ColorMap_AfterEdit(sender As Object, e As RowColEventArgs) Handles GRD_ColorMap.AfterEdit
        If GRD_ColorMap.Rows > 2 Then
            BTN_ReverseColorSpread.Enabled = True
        Else
            BTN_ReverseColorSpread.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Lets the user change the color of one map row through a color dialog. Only data rows in
    ''' column 3 react. The row's current back color is loaded into the dialog. Cancel leaves
    ''' without any change. A color already in the map reopens the dialog until a new color, the
    ''' row's own unchanged color, or Cancel is chosen.
    ''' </summary>
    Private Sub GRD_ColorMap_CellButtonClick(sender As Object, e As RowColEventArgs) Handles GRD_ColorMap.CellButtonClick
        'COMMENTS: Activates when a cell button is clicked
        'PARAMETERS: NA
        'RETURNS: NA
        Using ColorDialogBox As New ColorDialog
        Dim Response As DialogResult

        '************* Has the color changed from another color
        With GRD_ColorMap

            ' Row 0 is the header, so it is never edited.
            If .Row <> 0 Then
                If .Col = 3 Then
                    Do
                        ' The dialog starts from the cell's current back color, taken from the
                        ' clicked column e.Col.
                        ColorDialogBox.Color = .Cell(CellPropertySettings.flexcpBackColor, .Row, e.Col)
                        ColorDialogBox.FullOpen = True
                        Response = ColorDialogBox.ShowDialog()

                        If Response <> DialogResult.Cancel Then
                            'Color was chosen
                            ActiveColor = System.Drawing.ColorTranslator.ToOle(ColorDialogBox.Color)

                            ' If the chosen color equals the cell's current color, the duplicate
                            ' check is skipped. Otherwise the row's own color would be found in
                            ' the map and the dialog would reopen forever.
                            If CType(.Cell(CellPropertySettings.flexcpBackColor, .Row, e.Col), Color) = ColorDialogBox.Color Then
                                'color was not changed do not check to see if the color is a duplicate
                                Exit Do
                            End If
                        Else
                            'color was not chosen
                            Exit Sub
                        End If
                    Loop While ColorIsDuplicate()

                    ' The grid's row index minus one gives the color map entry, because grid row 1
                    ' holds the first entry. Grid row 3, for example, edits entry 2.
                    Dim SelectedColor As Color = System.Drawing.ColorTranslator.FromOle(ActiveColor)
                    Dim ColorID As New AFTHSLColor(SelectedColor)
                    LocalColorMapInfo.UserEditColorMap(Graphics.ColorMapInfo.UserEditType.Color, .Row - 1, ColorID)
                    ' After the change is reported, the grid is reloaded from LocalColorMapInfo,
                    ' so it shows the stored map rather than the dialog's raw color.
                    ColorMapConfigurationChanged()
                    LocalColorMapInfo.LoadColorMapIntoGrid(GRD_ColorMap)
                    EnableOrDisableButtons()
                End If
            End If
        End With
        End Using

    End Sub
    ''' <summary>
    ''' More than 160 conditions only shows a warning and generates nothing. Any other count goes on
    ''' to AutoColorMapRoutine, which checks the lower bound itself.
    ''' </summary>
    Private Sub ButtonGenerateColorMap_Click(sender As Object, e As EventArgs) Handles BTN_GenerateColorMap.Click
        'COMMENTS: Generate colormap based on user selection
        'DOES: Generating the color map and refreshing the Workspace

        If CInt(CMB_NumberOfConditions.Text) > 160 Then
            Common_Mod.ShowMessage("You cannot have more than 160 conditions.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
        Else
            AutoColorMapRoutine()
        End If

    End Sub
    ''' <summary>
    ''' Copies the current selections into LocalColorMapInfo, generates the map, shows it in the
    ''' grid and applies it to the workspace. A condition count below 1, such as "0", returns
    ''' quietly before anything changes.
    ''' </summary>
    Private Sub AutoColorMapRoutine()
        'COMMENTS: Put in a procedure since either button or double click method can call it
        'DOES: Ensures that the grid created for colormaps are completed
        'CHANGES: 7-13-1998 Should use Col(0) instead of recycling selected line index
        If CDbl(CMB_NumberOfConditions.Text) < 1 Then
            Exit Sub
        End If
        ' ParamID is the list value of the selected entry. It is negative for a Min entry added by
        ' SetColorMapParamListItem.
        LocalColorMapInfo.ParamID = CMB_Parameter.AFTListSelectedValue() 'the output param Index const
        LocalColorMapInfo.Units = CMB_Units.AFTListSelectedNameText
        ' The group is looked up by the selected entry's display text, the same key used when the
        ' entry was added.
        LocalColorMapInfo.Group = GroupEnumByParameterName(CMB_Parameter.AFTListSelectedNameText)
        ' When XTS is enabled and the analysis type is transient XTS, the group is forced to the
        ' transient group, whatever group the entry was stored under.
        If XTSEnabled AndAlso FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            LocalColorMapInfo.Group = ComponentData.OutputParamGroupEnum.paramGroupPipeTransient
        End If
        LocalColorMapInfo.NumberOfConditions = CInt(CMB_NumberOfConditions.Text)
        LocalColorMapInfo.DisplayAbsValue = CHK_Absolute.Checked
        ' GenerateColorMap needs every field set above, so new settings must be assigned before
        ' this call.
        LocalColorMapInfo.GenerateColorMap()
        LocalColorMapInfo.LoadColorMapIntoGrid(GRD_ColorMap)
        UpdateMinMaxText()
        PIC_UserDefined.Visible = False

        ' Rows > 2 means at least two color rows, enough for reversing. Rows > 1 means at least
        ' one row, enough for removing or clearing.
        If GRD_ColorMap.Rows > 2 And Not BTN_ReverseColorSpread.Enabled Then BTN_ReverseColorSpread.Enabled = True
        If GRD_ColorMap.Rows > 1 And (Not BTN_RemoveColor_ClearAll.Enabled Or Not BTN_RemoveColor_RemoveSetting.Enabled) Then BTN_RemoveColor_ClearAll.Enabled = True : BTN_RemoveColor_RemoveSetting.Enabled = True
        EnableOrDisableButtons()   'Call here to ensure Redraw asbe is switched
        ' The new map reaches the workspace only through this final call. Everything above changes
        ' only LocalColorMapInfo and this control.
        LocalColorMapInfo.ApplyMapOrAnimationToWorkspace(True)
    End Sub
    ''' <summary>
    ''' Reports whether ActiveColor cannot be used and shows the reason in a message. True tells the
    ''' dialog loop in GRD_ColorMap_CellButtonClick to reopen. A negative ActiveColor also counts as
    ''' True, because no color has been chosen.
    ''' </summary>
    Private Function ColorIsDuplicate() As Boolean
        'COMMENT: A typical function that checks for duplicate color messages
        'RETURNS: Boolean for true if duplicate
        'DOES: Checks for redundant items in the dictionary
        Dim Response As String
        If ActiveColor < 0 Then
            Response = "No color selected yet. Please click Set Color..."
            Common_Mod.ShowMessage(Response, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Return True
        End If
        ' The OLE integer is converted to a Color and then, with CType, to AFTHSLColor, so it can
        ' be compared with the keys of LocalColorMapInfo.ColorMap.
        Dim ColorID As AFTHSLColor = CType(System.Drawing.ColorTranslator.FromOle(ActiveColor), AFTHSLColor)


        ' A color counts as a duplicate only if its converted value is already a key in the color
        ' map.
        If LocalColorMapInfo.ColorMap.ContainsKey(ColorID) Then
            Response = "The color selected has already been added. Please select a different color."
            Common_Mod.ShowMessage(Response, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Return True
        Else
            Return False
        End If

    End Function

End Class
