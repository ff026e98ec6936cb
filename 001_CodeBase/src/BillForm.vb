''' <summary>
''' Builds a bill of materials for the current model. When the form loads, it shows the report in
''' the LST_Data list; on export, it writes the same report to a text file. CreatePipeInfo runs
''' first on both paths: it groups pipes by material text and then by diameter, and it rebuilds the
''' NumberOfMaterials, NumberOfSizes and AddLossCatUsed fields that the later section checks read.
''' Each Create...Data routine then collects one row string per component, from junctions and, for
''' several kinds, from additional losses stored on pipes, sorts the rows, and returns them in the
''' caller's InfoString array with their count in InfoIndex. DisplayData and FileData merge each run
''' of identical consecutive rows into a single row with a count, for the list or for
''' comma-separated file lines.
''' </summary>
Friend Class BillForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Number of distinct material strings found by the last CreatePipeInfo call. It is zero when
    ''' every pipe has material "None".
    ''' </summary>
    Dim NumberOfMaterials As Integer
    ''' <summary>
    ''' Number of distinct diameter strings among pipes whose material is "None", as found by the
    ''' last CreatePipeInfo call.
    ''' </summary>
    Dim NumberOfSizes As Integer
    ''' <summary>
    ''' One flag per additional-loss category, indexes 0 to 7, rebuilt on every CreatePipeInfo call
    ''' from the category of each pipe loss. The section checks in LoadList and BTN_Export_Click
    ''' read these flags, so they are current only after CreatePipeInfo has run. As the code uses
    ''' them, 0 goes with area changes, 1 with elbows, 2 with valves, 3 with check valves, 4 with
    ''' orifices, and 6 with tees, screens and general components.
    ''' </summary>
    Dim AddLossCatUsed(7) As Boolean
    ''' <summary>
    ''' Closes the form. BTN_Export_Click calls this handler directly once the export file has been
    ''' written.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Asks for a file name, then writes the sections that LoadList builds, in the same order and
    ''' under the same conditions. Headings and "Total= n" lines are written as they are; detail
    ''' rows are written as ",text,count", so a spreadsheet puts the text and its count in the
    ''' second and third columns. Pressing Cancel in the dialog ends the method before any file is
    ''' touched.
    ''' </summary>
    Private Sub BTN_Export_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Export.Click
        Dim NP As Integer
        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim InfoIndex As Integer
        ' Holds 10001 strings, and index 0 is never filled. The previous-line test therefore
        ' treats the first line as a group heading, and the empty slot after the last row keeps
        ' that row from matching a successor.
        Dim InfoString(10000) As String
        Dim MaterialName$
        Dim TotalLengthStr$
        Dim LossType As Integer
        Dim FittingType As Integer
        Dim ElbowType As Integer
        Dim ValveType As Integer
        Dim GenCompType As Integer
        Dim DlgResult As System.Windows.Forms.DialogResult

        ' The save dialog belongs to the main form. Its FileName is read again below when the file
        ' is opened, so the chosen name must survive until then.
        With FORMMDI.CMDialogSave
            .CheckPathExists = True
            .Title = "Export As"
            .Filter = "Text (*.txt)|*.txt|Data (*.dat)|*.dat"
            .DefaultExt = "txt"
            .FileName = "*.txt"
            DlgResult = .ShowDialog()
        End With
        If DlgResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' Stops with a message if the Err object holds an error number at this point.
        ' CMDialogErrorCheck turns the number into the text shown, and Err is cleared so a later
        ' export does not stop on the same leftover number.
        If Err.Number <> 0 Then
            TotalLengthStr = "The following error occurred while saving to file:" & vbNewLine & vbNewLine & Space(6) & CMDialogErrorCheck(Err.Number)
            MsgBox(TotalLengthStr, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
            Err.Clear()
            Exit Sub
        End If
        'Close the output files in case they are already open.
        FileClose()

        ' The wait cursor stays on while sections are built and is set back to the default after
        ' the file is closed at the end.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' FreeFile returns a file number not in use. OpenMode.Output creates the chosen file or
        ' empties an existing one, so each export replaces earlier contents instead of appending.
        NP = FreeFile()
        FileOpen(NP, FORMMDI.CMDialogSave.FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        Close()

        'Create Pipe info and save on disk.
        CreatePipeInfo(InfoString, InfoIndex)
        ' Ctr1 is the length of the current run of identical segment lines. It starts at 1 because
        ' the line being looked at is itself one occurrence.
        Ctr1 = 1
        For Ctr = 1 To InfoIndex
            ' An empty string marks the end of a pipe group and is written as a line holding one
            ' space.
            If Len(InfoString(Ctr)) = 0 Then
                PrintLine(NP, " ")
            ElseIf Len(InfoString(Ctr - 1)) = 0 Then
                ' The line after an empty one is a group heading, either material text or a
                ' "Diameter:" line. It is written unchanged and the run count restarts, so counts
                ' never carry over from one group into the next.
                Ctr1 = 1
                PrintLine(NP, InfoString(Ctr))
            ElseIf InStr(InfoString(Ctr), "Number of Pipe Segments") > 0 Then
                ' The segment-count and total-length lines are copied unchanged. Without these
                ' checks they would fall through to the run-merging branch and be written with a
                ' count after them.
                PrintLine(NP, InfoString(Ctr))
            ElseIf InStr(InfoString(Ctr), "Total Length of Pipe") > 0 Then
                PrintLine(NP, InfoString(Ctr))
            ElseIf InfoString(Ctr) = InfoString(Ctr + 1) Then
                ' When a line equals the next one, only the run count grows and nothing is written
                ' yet. Example: segment lines "20 ft", "20 ft", "15 ft" followed by the group's
                ' empty string write nothing, then ",20 ft,2", then ",15 ft,1".
                Ctr1 = Ctr1 + 1
            Else
                ' Writes the last line of a run with its count. Str puts a leading space before a
                ' positive number and Trim removes it, so a count of 2 is written as "2".
                PrintLine(NP, "," & InfoString(Ctr) & "," & Trim(Str(Ctr1)))
                Ctr1 = 1
            End If
        Next Ctr

        ' Create Elbow  Information and write to disk.
        If NumberOfComponentTypes(6) > 0 Or AddLossCatUsed(1) Then
            ' blank line
            PrintLine(NP, " ")
            PrintLine(NP, "Elbows")

            ' LossType 0 stands for elbows without a named loss type and is given the name "None".
            ' Indexes 1 to NumTypes take the elbow loss type names from AddLossMgr(1), so the
            ' section gets one subgroup for each of these names that produces rows.
            For LossType = 0 To AddLossMgr(1).NumTypes
                If LossType = 0 Then
                    MaterialName = "None"
                Else
                    MaterialName = AddLossMgr(1).TypeName(LossType)
                End If

                ' Maps each name to the JElbow.ElbowType value that CreateBendData compares
                ' against junction elbows. Any name not listed gets -1, which makes CreateBendData
                ' skip junctions entirely and count only pipe losses carrying that name.
                Select Case MaterialName

                    Case "None"
                        FittingType = 6
                        ElbowType = 3
                    Case "Standard Threaded"
                        FittingType = 6
                        ElbowType = 1
                    Case "Mitre"
                        FittingType = 6
                        ElbowType = 2
                    Case "Smooth Flanged"
                        FittingType = 6
                        ElbowType = 0
                    Case Else
                        FittingType = 6
                        ElbowType = -1
                End Select
                ' Clears the buffer before each subgroup. Otherwise a row left from the previous
                ' subgroup could sit just after the new last row, where FileData's comparison with
                ' the next entry would read it.
                ReDim InfoString(10000)
                CreateBendData(InfoString, InfoIndex, ElbowType, MaterialName)

                ' A subgroup that produces no rows writes nothing, not even its name. The "Elbows"
                ' heading above is written regardless.
                If InfoIndex > 0 Then

                    ' EmptyString decides when the subgroup heading reads "User Specified" instead
                    ' of the loss type name.
                    If EmptyString(MaterialName) Then
                        PrintLine(NP, "User Specified")
                    Else
                        PrintLine(NP, MaterialName)
                    End If
                    ' The total counts every row, including repeats that FileData later merges.
                    ' For rows "6 in", "6 in", "4 in" it is 3, while only two detail lines follow.
                    PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                    FileData(NP, InfoString, InfoIndex)

                End If
            Next LossType

        End If

        ' Create Tee  Information and write to disk.
        If NumberOfComponentTypes(7) > 0 Or AddLossCatUsed(6) Then
            ReDim InfoString(10000)
            CreateTeeData(InfoString, InfoIndex)
            ' Unlike Elbows, the Tees heading is written only when rows exist. The section
            ' condition also holds whenever any general additional loss is used, and such losses
            ' need not include tees.
            If InfoIndex > 0 Then
                ' blank line
                PrintLine(NP, " ")
                PrintLine(NP, "Tees and Wyes")
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
        End If

        ' Create Branch Information and write to disk.
        If NumberOfComponentTypes(1) > 0 Then
            ' blank line
            PrintLine(NP, " ")
            PrintLine(NP, "Branches")
            ReDim InfoString(10000)
            ' CreateBranchData finds branches by scanning every junction's JctType.
            ' NumberOfComponentTypes(1) here only decides whether the section appears at all, and
            ' the heading is written before the result is known.
            CreateBranchData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)

            End If
        End If

        If NumberOfComponentTypes(11) > 0 Then
            ' blank line
            PrintLine(NP, " ")
            PrintLine(NP, "Dead Ends")
            ReDim InfoString(10000)
            ' CreateDeadEndData adds one row for each JctDeadEnd entry up to
            ' NumberOfComponentTypes(11), with no type filter.
            CreateDeadEndData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)

            End If
        End If
        ' Create Spray exit Information and write to disk.
        If NumberOfComponentTypes(16) > 0 Then
            ' blank line
            PrintLine(NP, " ")
            PrintLine(NP, "Spray Discharge Exits")
            ReDim InfoString(10000)
            ' Spray exits are counted one row per junction, keyed by the diameter of the
            ' junction's first pipe.
            CreateSprayData(InfoString, InfoIndex)
            If InfoIndex > 0 Then

                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)

            End If
        End If
        ' Create Valve Information and write to disk.
        If NumberOfComponentTypes(8) > 0 Or AddLossCatUsed(2) Then
            ' blank line
            PrintLine(NP, " ")
            PrintLine(NP, "Valves")
            ' Only the "None" entry sets a positive ValveType. CreateValveData uses that value
            ' purely as a switch to list every valve junction once. Each named type gets -1 and
            ' lists only pipe losses of that name.
            For LossType = 0 To AddLossMgr(2).NumTypes
                If LossType = 0 Then
                    MaterialName = "None"
                Else
                    MaterialName = AddLossMgr(2).TypeName(LossType)
                End If
                Select Case MaterialName

                    Case "None"
                        FittingType = 8
                        ValveType = 1
                    Case Else
                        FittingType = 8
                        ValveType = -1
                End Select
                ReDim InfoString(10000)
                ' Called once per valve loss type. The "None" pass therefore collects both all
                ' valve junctions and any valve pipe losses whose type text is "None".
                CreateValveData(InfoString, InfoIndex, ValveType, MaterialName)
                If InfoIndex > 0 Then
                    If EmptyString(MaterialName) Then
                        PrintLine(NP, "User Specified")
                    Else
                        PrintLine(NP, MaterialName)
                    End If
                    PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                    FileData(NP, InfoString, InfoIndex)
                End If
            Next LossType
        End If

        ' Create Control Valve Information and write to disk.
        If NumberOfComponentTypes(9) > 0 Then
            ' HaveTitle makes the "Control Valves" heading appear once, before the first of the
            ' PRV, PSV and FCV groups that has rows. If all three groups are empty, nothing is
            ' written for control valves.
            Dim HaveTitle As Boolean = False
            'PRV's
            ReDim InfoString(10000)
            ' The third argument is compared with each junction's JControlValve.ValveType: 0 for
            ' the PRV group, 1 for PSV and 2 for FCV.
            CreateControlValveData(InfoString, InfoIndex, 0)
            If InfoIndex > 0 Then
                If Not HaveTitle Then
                    ' blank line
                    PrintLine(NP, " ")
                    PrintLine(NP, "Control Valves")
                    HaveTitle = True
                End If
                PrintLine(NP, "PRV's")
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
            'PSV's
            ReDim InfoString(10000)
            ' A fresh buffer again, so the PSV rows cannot be followed by a leftover PRV row.
            CreateControlValveData(InfoString, InfoIndex, 1)
            If InfoIndex > 0 Then
                If Not HaveTitle Then
                    ' blank line
                    PrintLine(NP, " ")
                    PrintLine(NP, "Control Valves")
                    HaveTitle = True
                End If
                PrintLine(NP, "PSV's")
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
            'FCV's
            ReDim InfoString(10000)
            CreateControlValveData(InfoString, InfoIndex, 2)
            If InfoIndex > 0 Then
                If Not HaveTitle Then
                    ' blank line
                    PrintLine(NP, " ")
                    PrintLine(NP, "Control Valves")
                    HaveTitle = True
                End If
                PrintLine(NP, "FCV's")
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
        End If

        ' Create Check Valve Information and write to disk.
        If NumberOfComponentTypes(10) > 0 Or AddLossCatUsed(3) Then
            ' blank line
            PrintLine(NP, " ")
            PrintLine(NP, "Check Valves")
            ' For check valves, "None" selects ValveType 3. CreateCheckValveData compares this
            ' with each JCheckValve.ValveType, so only junction check valves of that type appear
            ' in the "None" subgroup; named types list pipe losses only.
            For LossType = 0 To AddLossMgr(3).NumTypes
                If LossType = 0 Then
                    MaterialName = "None"
                Else
                    MaterialName = AddLossMgr(3).TypeName(LossType)
                End If
                Select Case MaterialName

                    Case "None"
                        FittingType = 8
                        ValveType = 3
                    Case Else
                        FittingType = 8
                        ValveType = -1
                End Select
                ReDim InfoString(10000)
                CreateCheckValveData(InfoString, InfoIndex, ValveType, MaterialName)
                If InfoIndex > 0 Then
                    If EmptyString(MaterialName) Then
                        PrintLine(NP, "User Specified")
                    Else
                        PrintLine(NP, MaterialName)
                    End If
                    PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                    FileData(NP, InfoString, InfoIndex)
                End If
            Next LossType
        End If

        If NumberOfComponentTypes(27) > 0 Then
            ' blank line
            PrintLine(NP, " ")
            PrintLine(NP, "Three-Way Valves")
            ReDim InfoString(10000)
            ' Three-way valve rows use the first pipe found through JUNCTION.GetNthPipeIndex
            ' rather than a stored pipe number.
            CreateThreeWayValveData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
        End If

        ' Create Relief Valve Information and write to disk.
        If NumberOfComponentTypes(21) > 0 Then
            ' blank line
            PrintLine(NP, " ")
            ' Unlike Control Valves, the Relief Valves heading is written before either subgroup
            ' is known to have rows. It can therefore appear with nothing under it.
            PrintLine(NP, "Relief Valves")
            'Internal
            ReDim InfoString(10000)
            ' 1 selects relief valves whose JReliefValve.ValveType is 1 and 2 selects type 2. The
            ' subgroup headings below label these as internal and at exit.
            CreateReliefValveData(InfoString, InfoIndex, 1)
            If InfoIndex > 0 Then
                PrintLine(NP, "Relief Valves Internal")
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
            'At Exit
            ReDim InfoString(10000)
            CreateReliefValveData(InfoString, InfoIndex, 2)
            If InfoIndex > 0 Then
                PrintLine(NP, "Relief Valves at Exit")
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
        End If

        ' Create Orifice Information and write to disk.
        If NumberOfComponentTypes(12) > 0 Or AddLossCatUsed(4) Then
            ' blank line
            PrintLine(NP, " ")
            PrintLine(NP, "Orifices")
            ReDim InfoString(10000)
            ' Orifice rows come from junctions and from every category 4 pipe loss, with no
            ' type-name filter, so all orifices share one group.
            CreateOrificeData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
        End If

        ' Create screen Information and write to disk.
        If NumberOfComponentTypes(14) > 0 Or AddLossCatUsed(6) Then
            ' General additional losses enable this section because CreateScreenData also counts
            ' category 6 losses whose type text is "Screen". The heading is written only when rows
            ' come back.
            ReDim InfoString(10000)
            CreateScreenData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                ' blank line
                PrintLine(NP, " ")
                PrintLine(NP, "Screens")
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
        End If

        ' Create Venturi Information and write to disk.
        If NumberOfComponentTypes(13) > 0 Then
            ' blank line
            PrintLine(NP, " ")
            PrintLine(NP, "Venturis")
            ReDim InfoString(10000)
            ' Venturi rows, like those of most junction-only kinds, are keyed by the first pipe's
            ' diameter and carry the custom name when one is set.
            CreateVenturiData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
        End If
        ' Create Area Change Information and write to disk.
        If NumberOfComponentTypes(5) > 0 Or AddLossCatUsed(0) Then
            'Contractions
            Dim HaveTitle As Boolean = False
            ReDim InfoString(10000)
            ' Contractions are listed before expansions. HaveTitle keeps the shared "Area Changes"
            ' heading to one copy, in front of whichever of the two groups first has rows.
            CreateAreaChangeData(InfoString, InfoIndex, 2)
            If InfoIndex > 0 Then
                If Not HaveTitle Then
                    ' blank line
                    PrintLine(NP, " ")
                    PrintLine(NP, "Area Changes")
                    HaveTitle = True
                End If
                PrintLine(NP, "Contractions")
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
            'Expansions
            ReDim InfoString(10000)
            ' The Transition value 1 selects expansions, covering both junctions and area-change
            ' pipe losses with LossID 2 or 4.
            CreateAreaChangeData(InfoString, InfoIndex, 1)
            If InfoIndex > 0 Then
                If Not HaveTitle Then
                    ' blank line
                    PrintLine(NP, " ")
                    PrintLine(NP, "Area Changes")
                    HaveTitle = True
                End If
                PrintLine(NP, "Expansions")
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
        End If
        ' Create Heat Exchanger Information And write to disk.
        If NumberOfComponentTypes(15) > 0 Then
            ' blank line
            PrintLine(NP, " ")
            PrintLine(NP, "Heat Exchangers")
            ReDim InfoString(10000)
            ' Heat exchanger rows come only from junctions; no pipe loss category is checked for
            ' them.
            CreateHexData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
        End If

        ' Create general component Type data and write to disk.
        If NumberOfComponentTypes(20) > 0 Or AddLossCatUsed(6) Then
            ' As with control valves, the "General Components" heading is written only before the
            ' first subgroup that yields rows.
            Dim HaveTitle As Boolean = False
            For LossType = 0 To AddLossMgr(6).NumTypes
                If LossType = 0 Then
                    MaterialName = "None"
                Else
                    MaterialName = AddLossMgr(6).TypeName(LossType)
                End If
                ' Entry 0 ("None", GenCompType 0) lists every general component junction plus
                ' category 6 pipe losses whose type text is "None". The names "Screen" and "Tee"
                ' are counted by CreateScreenData and CreateTeeData. Here the name passed on
                ' becomes "None" and GenCompType -1 skips junctions.
                Select Case MaterialName

                    Case "None"
                        FittingType = 20
                        GenCompType = 0
                    Case "Screen"
                        MaterialName = "None"
                        FittingType = 20
                        GenCompType = -1
                    Case "Tee"
                        MaterialName = "None"
                        FittingType = 20
                        GenCompType = -1
                    Case Else
                        FittingType = 20
                        GenCompType = -1
                End Select
                ReDim InfoString(10000)
                ' GenCompType only switches the junction pass on (0 or above) or off (negative).
                ' Junctions are never filtered by their own kind.
                CreateGenCompData(InfoString, InfoIndex, GenCompType, MaterialName)
                If InfoIndex > 0 Then
                    If Not HaveTitle Then
                        ' blank line
                        PrintLine(NP, " ")
                        PrintLine(NP, "General Components")
                        HaveTitle = True
                    End If

                    If EmptyString(MaterialName) Then
                        PrintLine(NP, "User Specified")
                    Else
                        PrintLine(NP, MaterialName)
                    End If
                    PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                    FileData(NP, InfoString, InfoIndex)
                End If
            Next LossType
        End If

        ' Create Other component Type data and write to disk.
        If NumberOfComponentTypes(17) > 0 Then
            ' blank line
            PrintLine(NP, " ")
            PrintLine(NP, "Pumps")
            ReDim InfoString(10000)
            ' CreateMiscData lists components by name, not by pipe size. One routine serves pumps,
            ' jet pumps and reservoirs; the number passed is compared with JctObj(...).JctType.
            CreateMiscData(InfoString, InfoIndex, 17)
            If InfoIndex > 0 Then
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
        End If

        If NumberOfComponentTypes(18) > 0 Then
            ' blank line
            PrintLine(NP, " ")
            PrintLine(NP, "Jet Pumps")
            ReDim InfoString(10000)
            CreateMiscData(InfoString, InfoIndex, 18)
            If InfoIndex > 0 Then
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
        End If

        If NumberOfComponentTypes(2) > 0 Then
            ' blank line
            PrintLine(NP, " ")
            PrintLine(NP, "Reservoirs")
            ReDim InfoString(10000)
            CreateMiscData(InfoString, InfoIndex, 2)
            If InfoIndex > 0 Then
                PrintLine(NP, "Total= " & ToSTR(InfoIndex))
                FileData(NP, InfoString, InfoIndex)
            End If
        End If

        ' Closes only the file number opened for this export.
        FileClose(NP)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Ends the export through the Cancel handler, the same path as pressing Cancel.
        BTN_Cancel_Click(BTN_Cancel, New System.EventArgs())
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        ' Opens help topic 504 through Dialog.Get_Help. Pressing F1 on the form reaches the same
        ' call through BillForm_KeyDown.
        Dialog.Get_Help(504)
    End Sub

    Private Sub BTN_Info_Click()
        Dim MsgStr$
        ' Fixed description of the report, shown in an information message box titled with
        ' AFTAppName.
        MsgStr = "A Bill of Materials is a summary of all materials, components and fittings that have " & _
        "been specified for a project. This summary can be printed out for review and documentation, " & _
        "or it can be exported to file in a format ready for spreadsheet software. Once opened within a " & _
        "spreadsheet, pricing information can be entered in adjacent columns to obtain the cost of the " & _
        "specified materials."
        MsgBox(MsgStr, MsgBoxStyle.Information, AFTAppName)

    End Sub

    ''' <summary>
    ''' Collects one row per area change with the given Transition code, from junctions and from
    ''' category 0 pipe losses. Returns the rows in InfoString(1..InfoIndex), sorted by pipe
    ''' diameter. Junction rows use the first pipe's diameter and append the custom name when one is
    ''' set. Loss rows carry only the diameter text.
    ''' </summary>
    Private Sub CreateAreaChangeData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal AreaChangeType As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        ' Temp_Values holds each row's inside diameter in feet as the numeric sort key, and
        ' Temp_Strings the text shown. Both are filled from index 1 up to Ctr1, which has to stay
        ' within their upper bound of 10000.
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer
        Dim i As Integer
        Dim j As Integer

        ' In EXE_Mode any runtime error, such as an index past 10000 or a failed pipe lookup,
        ' makes VB skip that statement and continue. A faulty entry can then leave a row counted
        ' in Ctr1 without its text being set.
        If EXE_Mode Then On Error Resume Next

        ' Create Area change dat in temp storage for sorting.
        Ctr1 = 0
        For JctN = 1 To NumberOfComponentTypes(5)
            TmpJct = JctAreaChange(JctN)
            ' AreaChangeType=1 is expansion, =2 is contraction.
            With TmpJct
                If .JAreaChange.Transition = AreaChangeType Then
                    Ctr1 = Ctr1 + 1
                    ' The row belongs to the junction's first connected pipe. Math.Abs drops the
                    ' sign of the stored pipe number before PipeIndexFromTag maps it to an index
                    ' into PipeObj.
                    PipeIndex = PipeIndexFromTag(Math.Abs(TmpJct.PipeNumber(1)))
                    ' Sorting on the diameter in feet keeps pipes entered in different units in
                    ' true size order, which comparing their unit-bearing text could not do.
                    Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
                    ' A custom name becomes part of the row text, so a named junction and a plain
                    ' one of the same size form separate rows with separate counts.
                    If .CustomName = "None" Then
                        Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
                    Else
                        Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits & " " & .CustomName
                    End If
                End If
            End With
            TmpJct = Nothing
        Next JctN
        'Also check for area changes added to the pipes as losses.
        For Ctr = 1 To MaxPipeIndex
            If PipeObj(Ctr).AddLossObj.NumAddLosses > 0 Then
                With PipeObj(Ctr).AddLossObj
                    For j = 1 To .NumAddLosses
                        ' The value of AddLossObj(j) serves as the loss category, as in
                        ' CreatePipeInfo. For category 0, LossID 1 or 3 counts as a contraction
                        ' and 2 or 4 as an expansion; other IDs are ignored.
                        If PipeObj(Ctr).AddLossObj(j) = 0 Then
                            If AreaChangeType = 2 Then
                                If (.LossID(j) = 1 Or .LossID(j) = 3) Then
                                    ' Each unit of Quantity adds its own row. A loss with quantity
                                    ' 3 on a 6 in pipe adds three "6 in" rows, which DisplayData
                                    ' or FileData show as one row with count 3.
                                    For i = 1 To .Quantity(j)
                                        Ctr1 = Ctr1 + 1
                                        Temp_Values(Ctr1) = PipeObj(Ctr).IDFeet(diaChangeEnum.diaInput)
                                        Temp_Strings(Ctr1) = ToSTR(PipeObj(Ctr).ID) & " " & PipeObj(Ctr).IDUnits
                                    Next
                                End If
                            Else
                                If (.LossID(j) = 2 Or .LossID(j) = 4) Then
                                    For i = 1 To .Quantity(j)
                                        Ctr1 = Ctr1 + 1
                                        Temp_Values(Ctr1) = PipeObj(Ctr).IDFeet(diaChangeEnum.diaInput)
                                        Temp_Strings(Ctr1) = ToSTR(PipeObj(Ctr).ID) & " " & PipeObj(Ctr).IDUnits
                                    Next
                                End If
                            End If
                        End If
                    Next
                End With
            End If
        Next Ctr

        ' Reorders entries 1 to Ctr1 of both arrays together by the diameter keys. Only identical
        ' strings that end up next to each other are merged later, so the merge depends on this
        ' ordering.
        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        ' InfoIndex tells the caller how many entries of InfoString, from index 1, are valid.
        ' Slots after it stay as the caller left them.
        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' Collects the elbow rows for one subgroup. These are junction elbows whose JElbow.ElbowType
    ''' equals ElbowType, skipped entirely when ElbowType is negative, plus one row per unit of each
    ''' category 1 pipe loss whose AddLossType equals LossTypeString. Rows are then sorted by
    ''' diameter and copied out like the other Create routines.
    ''' </summary>
    Private Sub CreateBendData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal ElbowType As Integer, ByVal LossTypeString As String)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer
        Dim i As Integer
        Dim j As Integer

        If EXE_Mode Then On Error Resume Next

        ' Create elbow dat in temp storage for sorting.
        Ctr1 = 0
        ' A negative ElbowType marks a loss type name with no junction counterpart. For such a
        ' name, only pipe losses are counted.
        If ElbowType >= 0 Then
            For JctN = 1 To NumberOfComponentTypes(6)
                TmpJct = JctElbow(JctN)
                If TmpJct.JElbow.ElbowType = ElbowType Then
                    Ctr1 = Ctr1 + 1
                    PipeIndex = PipeIndexFromTag(Math.Abs(TmpJct.PipeNumber(1)))
                    Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
                    If TmpJct.CustomName = "None" Then
                        Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
                    Else
                        Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits & " " & TmpJct.CustomName
                    End If
                End If
                TmpJct = Nothing
            Next JctN
        End If
        'Now check for any add losses -- if there is an elbow material type then look for it.
        If Not EmptyString(LossTypeString) Then
            ' This pass runs only when EmptyString does not report the name empty. Without a name,
            ' a subgroup can hold junction elbows only.
            For Ctr = 1 To MaxPipeIndex
                If PipeObj(Ctr).AddLossObj.NumAddLosses > 0 Then
                    With PipeObj(Ctr).AddLossObj
                        For j = 1 To .NumAddLosses
                            If PipeObj(Ctr).AddLossObj(j) = 1 Then
                                ' The loss's LossIndex picks its AddLossMgr entry, and that
                                ' entry's AddLossType text must match the subgroup name exactly,
                                ' including case and spacing.
                                If AddLossMgr.AddLossItem(.LossIndex(j)).AddLossType = LossTypeString Then
                                    For i = 1 To .Quantity(j)
                                        Ctr1 = Ctr1 + 1
                                        Temp_Values(Ctr1) = PipeObj(Ctr).IDFeet(diaChangeEnum.diaInput)
                                        Temp_Strings(Ctr1) = ToSTR(PipeObj(Ctr).ID) & " " & PipeObj(Ctr).IDUnits
                                    Next
                                End If
                            End If
                        Next
                    End With
                End If
            Next Ctr
        End If

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' Lists one row per branch junction with the text "n pipe branch", sorted by the number of
    ''' connected pipes. Branches with the same pipe count therefore end up adjacent and are shown
    ''' once with a count. Example: branches with 3, 4 and 3 pipes give "4 pipe branch" once and "3
    ''' pipe branch" with count 2.
    ''' </summary>
    Private Sub CreateBranchData(ByRef InfoString() As String, ByRef InfoIndex As Integer)

        'Dimension arrays for storing the number of pipes in branch junctions and their descriptions.
        Dim Ctr As Integer
        Dim Ctr1 As Integer
        ' Integer keys are used here, since the sort is on pipe count rather than diameter.
        Dim Temp_Values(10000) As Integer
        Dim Temp_Strings(10000) As String
        Dim ThisJct As Integer

        If EXE_Mode Then On Error Resume Next

        Ctr1 = 0

        ' Scans every junction up to MaxJctIndex and picks branches by JctType, instead of walking
        ' a per-kind list as the other routines do.
        For ThisJct = 1 To MaxJctIndex
            If JctObj(ThisJct).JctType = 1 Then
                Ctr1 = Ctr1 + 1
                Temp_Values(Ctr1) = JctObj(ThisJct).NumberOfPipes
                Temp_Strings(Ctr1) = ToSTR(JctObj(ThisJct).NumberOfPipes) & " pipe branch"
            End If
        Next ThisJct
        SortIntegerArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' Lists control valves of one ValveType, each keyed by the first pipe's diameter with any
    ''' custom name appended. Control valves have no pipe-loss counterpart here.
    ''' </summary>
    Private Sub CreateControlValveData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal ValveType As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer

        If EXE_Mode Then On Error Resume Next

        ' Create Control valve dat in temp storage for sorting.
        Ctr1 = 0
        For JctN = 1 To NumberOfComponentTypes(9)
            TmpJct = JctControlValve(JctN)
            ' Junctions of other valve types are skipped, so the PRV, PSV and FCV calls from the
            ' callers split the same set without overlap.
            If TmpJct.JControlValve.ValveType = ValveType Then
                Ctr1 = Ctr1 + 1
                PipeIndex = PipeIndexFromTag(Math.Abs(TmpJct.PipeNumber(1)))
                Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
                If TmpJct.CustomName = "None" Then
                    Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
                Else
                    Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits & " " & TmpJct.CustomName
                End If
            End If
            TmpJct = Nothing
        Next JctN

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' Every dead end gives one row with its first pipe's diameter. No custom name is added, so
    ''' dead ends of equal size always merge.
    ''' </summary>
    Private Sub CreateDeadEndData(ByRef InfoString() As String, ByRef InfoIndex As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim PipeIndex As Integer

        If EXE_Mode Then On Error Resume Next

        ' Create dead end data in temp storage for sorting.
        Ctr1 = 0
        For JctN = 1 To NumberOfComponentTypes(11)
            Ctr1 = Ctr1 + 1
            PipeIndex = PipeIndexFromTag(Math.Abs(JctDeadEnd(JctN).PipeNumber(1)))
            Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
            Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
        Next JctN

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' GenCompType only switches the junction pass: 0 or above lists every general component
    ''' junction, and a negative value lists none. One row is then added per unit of each category 6
    ''' pipe loss whose type name equals LossTypeString.
    ''' </summary>
    Private Sub CreateGenCompData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal GenCompType As Integer, ByVal LossTypeString As String)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer
        Dim i As Integer
        Dim j As Integer

        If EXE_Mode Then On Error Resume Next

        ' Create General component dat in temp storage for sorting.
        Ctr1 = 0
        ' Junction rows are not filtered by any type, so with more than one non-negative call the
        ' same junctions would appear in each. The callers pass 0 only for the "None" entry.
        If GenCompType >= 0 Then

            For JctN = 1 To NumberOfComponentTypes(20)
                TmpJct = JctGenComp(JctN)
                Ctr1 = Ctr1 + 1
                PipeIndex = PipeIndexFromTag(Math.Abs(TmpJct.PipeNumber(1)))
                Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
                If TmpJct.CustomName = "None" Then
                    Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
                Else
                    Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits & " " & TmpJct.CustomName
                End If

                TmpJct = Nothing
            Next JctN
        End If
        'Now check for any add losses -- if there is a material type then look for it.
        If Not EmptyString(LossTypeString) Then
            For Ctr = 1 To MaxPipeIndex
                If PipeObj(Ctr).AddLossObj.NumAddLosses > 0 Then
                    With PipeObj(Ctr).AddLossObj
                        For j = 1 To .NumAddLosses
                            If PipeObj(Ctr).AddLossObj(j) = 6 Then
                                If AddLossMgr.AddLossItem(.LossIndex(j)).AddLossType = LossTypeString Then
                                    For i = 1 To .Quantity(j)
                                        Ctr1 = Ctr1 + 1
                                        Temp_Values(Ctr1) = PipeObj(Ctr).IDFeet(diaChangeEnum.diaInput)
                                        Temp_Strings(Ctr1) = ToSTR(PipeObj(Ctr).ID) & " " & PipeObj(Ctr).IDUnits
                                    Next
                                End If
                            End If
                        Next
                    End With
                End If
            Next Ctr
        End If

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' Lists every heat exchanger junction by its first pipe's diameter, adding the custom name
    ''' when one is set.
    ''' </summary>
    Private Sub CreateHexData(ByRef InfoString() As String, ByRef InfoIndex As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer

        If EXE_Mode Then On Error Resume Next

        ' Create heat exchanger dat in temp storage for sorting.
        Ctr1 = 0
        For JctN = 1 To NumberOfComponentTypes(15)
            TmpJct = JctHeatExch(JctN)
            Ctr1 = Ctr1 + 1
            PipeIndex = PipeIndexFromTag(Math.Abs(TmpJct.PipeNumber(1)))
            Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
            If TmpJct.CustomName = "None" Then
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
            Else
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits & " " & TmpJct.CustomName
            End If
            TmpJct = Nothing
        Next JctN

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' Lists the junctions of one JctType by name rather than by pipe size, using the custom name
    ''' when set and Name otherwise. Rows are ordered by their text alone through Sort_String_Array,
    ''' so equal names become neighbours and are counted together.
    ''' </summary>
    Private Sub CreateMiscData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal JctType As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer

        If EXE_Mode Then On Error Resume Next

        ' Create Pump and jet pump dat in temp storage for sorting.
        Ctr1 = 0

        For JctN = 1 To MaxJctIndex
            ' Scans all junctions up to MaxJctIndex and keeps those whose JctType equals the
            ' number passed in.
            If JctObj(JctN).JctType = JctType Then
                Ctr1 = Ctr1 + 1
                If JctObj(JctN).CustomName = "None" Then
                    Temp_Strings(Ctr1) = JctObj(JctN).Name
                Else
                    Temp_Strings(Ctr1) = JctObj(JctN).CustomName
                End If
            End If
        Next JctN

        Sort_String_Array(Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' Orifice rows come from every orifice junction and from each unit of every category 4 pipe
    ''' loss, with no type-name filter.
    ''' </summary>
    Private Sub CreateOrificeData(ByRef InfoString() As String, ByRef InfoIndex As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer
        Dim i As Integer
        Dim j As Integer

        If EXE_Mode Then On Error Resume Next

        ' Create orifice dat in temp storage for sorting.
        Ctr1 = 0
        For JctN = 1 To NumberOfComponentTypes(12)
            TmpJct = JctOrifice(JctN)

            Ctr1 = Ctr1 + 1
            PipeIndex = PipeIndexFromTag(Math.Abs(TmpJct.PipeNumber(1)))
            Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
            If TmpJct.CustomName = "None" Then
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
            Else
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits & " " & TmpJct.CustomName
            End If
            TmpJct = Nothing
        Next JctN
        'Now check for any orifices added to the pipes as losses.
        For Ctr = 1 To MaxPipeIndex
            If PipeObj(Ctr).AddLossObj.NumAddLosses > 0 Then
                With PipeObj(Ctr).AddLossObj
                    For j = 1 To .NumAddLosses
                        ' Category 4 losses add rows without any name match, unlike the elbow,
                        ' valve and general routines.
                        If PipeObj(Ctr).AddLossObj(j) = 4 Then
                            For i = 1 To .Quantity(j)
                                Ctr1 = Ctr1 + 1
                                Temp_Values(Ctr1) = PipeObj(Ctr).IDFeet(diaChangeEnum.diaInput)
                                Temp_Strings(Ctr1) = ToSTR(PipeObj(Ctr).ID) & " " & PipeObj(Ctr).IDUnits
                            Next
                        End If
                    Next
                End With
            End If
        Next Ctr

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub
    ''' <summary>
    ''' Creates the report strings for pipe data (grouped sections).
    ''' </summary>
    ''' <param name="PipeStr">Report strings for pipes</param>
    ''' <param name="PipeInfoIndex">Number of report strings (for diameters and materials)</param>
    ''' <remarks>Data will be made available in Excel with each pipe in segments. Each summary shows the material size info, followed by number of segments and total length (in the preferred length units). From that the user can import the data as rows for the diam sections only. The next set are rows of segment lengths for that material size.</remarks>
    Private Sub CreatePipeInfo(ByRef PipeStr() As String, ByRef PipeInfoIndex As Integer)


        ' Writes the pipe report into PipeStr: material groups first, then diameter groups for
        ' pipes without material. Each group has a heading, a segment count, a total length in the
        ' preferred unit, one line per segment length and a closing empty string. Along the way it
        ' sets NumberOfMaterials, NumberOfSizes and AddLossCatUsed.
        Dim Ctr1 As Integer
        Dim Ctr As Integer
        Dim PipeNum As Integer
        Dim LengthIndex As Integer
        Dim ffty As Integer
        Dim j As Integer
        Dim UnitFactor As Single
        ' All working arrays are sized by MaxPipeIndex and used from index 1, one slot per pipe.
        Dim LengthTempArray(MaxPipeIndex) As String
        Dim LengthTempArrayFT(MaxPipeIndex) As Single
        Dim SortedIndexLength(MaxPipeIndex) As Integer
        Dim SortedIndexLength2(MaxPipeIndex) As Integer
        Dim LengthValue As Single
        Dim TempPipeString(MaxPipeIndex) As String
        Dim LengthStr(MaxPipeIndex) As String
        Dim TempDiam(MaxPipeIndex) As Single
        Dim TmpPipe2() As String
        Dim TempPipeID(MaxPipeIndex) As Integer
        Dim TmpPipeIndex(MaxPipeIndex) As Integer

        If EXE_Mode Then On Error Resume Next

        'in order to summarize the pipes by material and size we need to sort them alphabetically. The material and size stuff is available as a string, not the numbers.
        'All pipes must be checked in a loop.
        For Ctr = 1 To MaxPipeIndex
            ' SortedIndexLength starts as the list 1..MaxPipeIndex, so the sort can carry pipe
            ' numbers along with the length strings.
            SortedIndexLength(Ctr) = Ctr
            LengthTempArray(Ctr) = ToSTR(PipeObj(Ctr).LengthTotal) & " " & PipeObj(Ctr).LengthUnits
        Next Ctr
        'Sort the Length arrays together.
        SortStringArrayWithIntegerDescending(LengthTempArray, SortedIndexLength, MaxPipeIndex)

        For Ctr = 1 To MaxPipeIndex
            ' Each pipe number is written into its own slot. SortedIndexLength2 therefore ends as
            ' 1..MaxPipeIndex again, and LengthTempArrayFT(k) holds pipe k's total length in feet,
            ' whatever order the string sort produced.
            Ctr1 = SortedIndexLength(Ctr)
            SortedIndexLength2(Ctr1) = Ctr1
            LengthTempArrayFT(Ctr1) = PipeObj(Ctr1).LengthTotalFeet
        Next Ctr
        'Copy the pipe numbers back into the SortedIndexLength listing.
        For Ctr = 1 To MaxPipeIndex
            ' With the plain list restored, the next sort reorders pipe numbers and feet lengths
            ' together. Afterwards LengthTempArrayFT(n) is the length of pipe
            ' SortedIndexLength(n), a pairing the summing loops below rely on.
            SortedIndexLength(Ctr) = SortedIndexLength2(Ctr)
        Next
        'Sort the new Length arrays together again.
        SortSingleArrayWithIntegerDescending(LengthTempArrayFT, SortedIndexLength, MaxPipeIndex)

        'Now that we have Length sorted we move on to diameter. Because of the large data size desired by the customer we sort diameter first followed
        'by Material (type, material, size, class...). This is done in two databases. First we do diameter and then a subset of the original data to get materials
        'as a subcategory within each diameter. Get full info string for pipes. Create both a material data and a diameter data.
        'A material may contain only pipe without diameters attached to it. Two distinct sets of data are maintained to create the report.
        'For Diameter purposes, pipes of known diameters but no material are separated from pipes with known material and no diameters. The later are summarized by Material intead.
        'We make separate arrays consisting of Diameters and Materials that we want to document.
        For Ctr = 1 To MaxPipeIndex
            ' Each pipe enters one of the two lists. It gets its material text when its material
            ' is not "None", otherwise its diameter text; the other list gets the sentinel for
            ' that pipe.
            TempPipeID(Ctr) = Ctr
            If PipeObj(Ctr).Material <> "None" Then
                ' Material type is listed last.
                TempPipeString(Ctr) = PipeObj(Ctr).Material & " " & PipeObj(Ctr).Size & " " & PipeObj(Ctr).MaterialType
                ' The sentinel "zzzzzzzzzzz" fills unused slots. The counting loops below stop at
                ' the first sentinel, so they count correctly only when sorting has moved every
                ' sentinel after the real entries.
                LengthStr(Ctr) = "zzzzzzzzzzz"
            Else
                LengthStr(Ctr) = ToSTR(PipeObj(Ctr).ID) & " " & PipeObj(Ctr).IDUnits
                TempPipeString(Ctr) = "zzzzzzzzzzz"
            End If
        Next Ctr
        'Sort these Arrays.
        Sort_String_Array(TempPipeString, MaxPipeIndex)
        ' TempPipeID moves together with LengthStr, so each diameter string keeps the number of a
        ' pipe that has that diameter.
        SortStringArrayWithIntegerDescending(LengthStr, TempPipeID, MaxPipeIndex)

        'Check that "None is not already taken care of for each array (remove redundant entries).
        For Ctr = MaxPipeIndex To 2 Step -1
            ' Walking downwards and comparing each entry with the one above keeps the first of
            ' each run and turns the rest into sentinels. "A","A","A" becomes "A", sentinel,
            ' sentinel, because index k-1 is still unchanged when index k is tested.
            If TempPipeString(Ctr) = TempPipeString(Ctr - 1) Then
                TempPipeString(Ctr) = "zzzzzzzzzzz"
            End If
            If LengthStr(Ctr) = LengthStr(Ctr - 1) Then
                LengthStr(Ctr) = "zzzzzzzzzzz"
            End If
        Next Ctr
        'Shift the arrays to push all the blank space to the right.
        Sort_String_Array(TempPipeString, MaxPipeIndex)
        ' Sorting again moves the sentinels created by de-duplication behind the distinct entries,
        ' giving the layout the counting loops expect.
        SortStringArrayWithIntegerAscending(LengthStr, TempPipeID, MaxPipeIndex)


        ' Save the list of all those materials and diameters that are needed for data summary. Ie the list where "None" was deleted (the "None's" simply are forced to the right).
        For Ctr = 1 To MaxPipeIndex 'may want to get a little smarter before transferring the data blindly. One should check for the first instance of "None". If a None exists then the index
            If TempPipeString(Ctr) = "zzzzzzzzzzz" Then Exit For 'at which 'None' first appears is equal to the number of materials that will be documented in the summary data.
        Next Ctr
        ' If no sentinel is met, the loop ends with Ctr = MaxPipeIndex + 1, giving MaxPipeIndex
        ' materials. Otherwise the count is the index just before the first sentinel. Example:
        ' material entries A, B, then sentinels give 2.
        NumberOfMaterials = Ctr - 1
        If NumberOfMaterials >= 1 Then
            ' Trims the list to the distinct materials. This is skipped when there are none.
            ReDim Preserve TempPipeString(NumberOfMaterials)
        End If

        For Ctr1 = 1 To MaxPipeIndex
            If LengthStr(Ctr1) = "zzzzzzzzzzz" Then Exit For
            ' Ctr now holds a pipe number: the pipe that kept this diameter string through the
            ' sorts stands in for every pipe of that size.
            Ctr = TempPipeID(Ctr1)
            TmpPipeIndex(Ctr1) = Ctr
            ' The representative pipe's diameter in inches (feet times 12) becomes the numeric key
            ' for ordering the size groups.
            TempDiam(Ctr1) = PipeObj(Ctr).IDFeet(diaChangeEnum.diaInput) * 12
        Next Ctr1
        ' Counted the same way as materials: the index before the first sentinel, or MaxPipeIndex
        ' when none is found.
        NumberOfSizes = Ctr1 - 1
        If NumberOfSizes >= 1 Then
            ReDim Preserve LengthStr(NumberOfSizes)
        End If
        'Free up space in Temp Diam as well.
        If NumberOfSizes >= 1 Then
            ReDim Preserve TempDiam(NumberOfSizes)
        End If
        'Sort the temp diam array and use the sort order to produce the ordered list of sizes.
        SortSingleArrayWithIntegerDescending(TempDiam, TmpPipeIndex, NumberOfSizes)
        ' After the numeric sort, the size strings are rebuilt from each representative pipe.
        ' Sizes then follow their values rather than text order, in which "10 in" would come
        ' before "4 in".
        For Ctr = 1 To NumberOfSizes
            Ctr1 = TmpPipeIndex(Ctr)
            LengthStr(Ctr) = ToSTR(PipeObj(Ctr1).ID) & " " & PipeObj(Ctr1).IDUnits
        Next Ctr

        'Make sure that we are generating a clean unused stream to output data.
        PipeInfoIndex = 0

        'Material loop ------------------------------------------------------------------------------------------------------------------------------------------
        'Loop through the materials array as the outside loop.
        'Inside the outer loop, go through pipe data and look for data associated with the current element of the Outside array.
        If NumberOfMaterials > 0 Then
            ' Convert_From_Feet gives the factor from feet to the first preferred unit. The same
            ' unit text is printed after the total, so the number and its label agree.
            UnitFactor = Convert_From_Feet(COMPDATA.ParameterData.PreferredUnits(0))
            For Ctr = 1 To NumberOfMaterials

                'Make pipe strings wider than needed to hold all the output for string buildup.
                ReDim TmpPipe2(MaxPipeIndex)
                ' Ctr1 counts the pipes in this group, and LengthValue sums their lengths in feet.
                Ctr1 = 0
                LengthValue = 0
                For LengthIndex = 1 To MaxPipeIndex
                    ' Walking the pipes in length order lists each group's segment lengths in that
                    ' order. Equal lengths then sit together and the caller can merge them with a
                    ' count.
                    PipeNum = SortedIndexLength(LengthIndex)
                    ' The key is rebuilt exactly as above, with material, size and material type
                    ' separated by single spaces. A change to one format has to be matched in the
                    ' other, or no pipe will match.
                    If TempPipeString(Ctr) = PipeObj(PipeNum).Material & " " & PipeObj(PipeNum).Size & " " & PipeObj(PipeNum).MaterialType Then

                        Ctr1 = Ctr1 + 1
                        TmpPipe2(Ctr1) = ToSTR(PipeObj(PipeNum).LengthTotal) & " " & PipeObj(PipeNum).LengthUnits
                        ' LengthTempArrayFT is read at the sort position, not at the pipe number.
                        ' This is correct only because it was sorted together with
                        ' SortedIndexLength.
                        LengthValue = LengthValue + LengthTempArrayFT(LengthIndex)
                    End If
                Next LengthIndex
                ' Each group is written as heading, segment-count line, total-length line and one
                ' line per segment. It ends with an empty string, which the callers show as a
                ' blank line and treat as the group's end.
                PipeInfoIndex = PipeInfoIndex + 1
                PipeStr(PipeInfoIndex) = TempPipeString(Ctr)
                PipeInfoIndex = PipeInfoIndex + 1
                PipeStr(PipeInfoIndex) = "Number of Pipe Segments= " & ToSTR(Ctr1)
                PipeInfoIndex = PipeInfoIndex + 1
                ' The sum stays in feet until this line. Two pipes of 100 ft and 50 ft give 150,
                ' which the factor then converts to the preferred unit.
                PipeStr(PipeInfoIndex) = "Total Length of Pipe= " & ToSTR(LengthValue * UnitFactor) & " " & COMPDATA.ParameterData.PreferredUnits(0)
                For ffty = 1 To Ctr1
                    PipeInfoIndex = PipeInfoIndex + 1
                    PipeStr(PipeInfoIndex) = TmpPipe2(ffty)
                Next
                PipeInfoIndex = PipeInfoIndex + 1
                ' This empty string also makes the group's last segment line differ from its
                ' successor, so the callers write that line with its count.
                PipeStr(PipeInfoIndex) = ""
            Next
        End If

        'Materials loop ends here-----------------------------------------------------------------------------------------------------------------------------------

        'Diam loop -------------------------------------------------------------------------------------------------------------------------------------------------
        If NumberOfSizes > 0 Then
            UnitFactor = Convert_From_Feet(COMPDATA.ParameterData.PreferredUnits(0))
            For Ctr = 1 To NumberOfSizes

                'Make pipe strings wider than needed to hold all the output for string buildup.
                ReDim TmpPipe2(MaxPipeIndex)
                Ctr1 = 0
                LengthValue = 0
                For LengthIndex = 1 To MaxPipeIndex
                    PipeNum = SortedIndexLength(LengthIndex)
                    ' Diameter groups match on the ID text with its units alone, built the same
                    ' way as the strings in LengthStr.
                    If LengthStr(Ctr) = ToSTR(PipeObj(PipeNum).ID) & " " & PipeObj(PipeNum).IDUnits Then
                        Ctr1 = Ctr1 + 1
                        TmpPipe2(Ctr1) = ToSTR(PipeObj(PipeNum).LengthTotal) & " " & PipeObj(PipeNum).LengthUnits
                        LengthValue = LengthValue + LengthTempArrayFT(LengthIndex)
                    End If
                Next LengthIndex
                PipeInfoIndex = PipeInfoIndex + 1
                ' The heading marks that these pipes are grouped by size because no material is
                ' set for them.
                PipeStr(PipeInfoIndex) = "Diameter: " & LengthStr(Ctr) & " (unspecified material)"
                PipeInfoIndex = PipeInfoIndex + 1
                PipeStr(PipeInfoIndex) = "Number of Pipe Segments= " & ToSTR(Ctr1)
                PipeInfoIndex = PipeInfoIndex + 1
                PipeStr(PipeInfoIndex) = "Total Length of Pipe= " & ToSTR(LengthValue * UnitFactor) & " " & COMPDATA.ParameterData.PreferredUnits(0)
                For ffty = 1 To Ctr1
                    PipeInfoIndex = PipeInfoIndex + 1
                    PipeStr(PipeInfoIndex) = TmpPipe2(ffty)
                Next
                PipeInfoIndex = PipeInfoIndex + 1
                PipeStr(PipeInfoIndex) = ""
            Next
        End If
        'Diam loop ends here -----------------------------------------------------------------------------------------

        'Determine which addon losses have been used across all pipes.
        For Ctr = 0 To 7
            ' The flags are cleared first, so a category no longer used by any pipe is not
            ' reported from an earlier call.
            AddLossCatUsed(Ctr) = False
        Next Ctr
        For Ctr = 1 To MaxPipeIndex
            If PipeObj(Ctr).AddLossObj.NumAddLosses > 0 Then
                With PipeObj(Ctr).AddLossObj
                    For j = 1 To .NumAddLosses
                        ' The category value read from AddLossObj(j) is used directly as an array
                        ' index, so it has to lie between 0 and 7.
                        AddLossCatUsed(PipeObj(Ctr).AddLossObj(j)) = True
                    Next
                End With
            End If
        Next Ctr

        ' Note: There is a case for going back into the material data above and keeping go through the data for each unique material and summarizing the different diameters of
        ' the material according to the  length of the pipe and its diameter as materials and diameters respectively. But these categories work more like columns than like rows where something
        ' else is varying down the line of rows. It would work much as the special report options are intended to perform the same sensitivty study. But it could be done easier inside the
        ' spreadsheet with a view by adjusting the displayed columns.--> Leave additional categories for later customer input.

    End Sub


    ''' <summary>
    ''' Screen rows come from screen junctions and from category 6 pipe losses whose type text is
    ''' exactly "Screen". Each unit of quantity adds one row, and the rows are sorted by diameter.
    ''' </summary>
    Private Sub CreateScreenData(ByRef InfoString() As String, ByRef InfoIndex As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer
        Dim LossName$
        Dim i As Integer
        Dim j As Integer

        If EXE_Mode Then On Error Resume Next

        LossName = "Screen"

        ' Create Screen dat in temp storage for sorting.
        Ctr1 = 0
        For JctN = 1 To NumberOfComponentTypes(14)
            TmpJct = JctScreen(JctN)
            Ctr1 = Ctr1 + 1
            PipeIndex = PipeIndexFromTag(Math.Abs(TmpJct.PipeNumber(1)))
            Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
            If TmpJct.CustomName = "None" Then
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
            Else
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits & " " & TmpJct.CustomName
            End If
            TmpJct = Nothing
        Next JctN
        'Also check for screens added to the pipes as general losses.
        For Ctr = 1 To MaxPipeIndex
            If PipeObj(Ctr).AddLossObj.NumAddLosses > 0 Then
                With PipeObj(Ctr).AddLossObj
                    For j = 1 To .NumAddLosses
                        If PipeObj(Ctr).AddLossObj(j) = 6 Then
                            ' The fixed name in LossName must match the AddLossMgr type text
                            ' exactly. That same name is left out of the general components
                            ' section by the callers.
                            If AddLossMgr.AddLossItem(.LossIndex(j)).AddLossType = LossName Then
                                For i = 1 To .Quantity(j)
                                    Ctr1 = Ctr1 + 1
                                    Temp_Values(Ctr1) = PipeObj(Ctr).IDFeet(diaChangeEnum.diaInput)
                                    Temp_Strings(Ctr1) = ToSTR(PipeObj(Ctr).ID) & " " & PipeObj(Ctr).IDUnits
                                Next
                            End If
                        End If
                    Next
                End With
            End If
        Next Ctr

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' Lists every spray exit junction by its first pipe's diameter, with the custom name appended
    ''' when one is set.
    ''' </summary>
    Private Sub CreateSprayData(ByRef InfoString() As String, ByRef InfoIndex As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer

        If EXE_Mode Then On Error Resume Next

        ' Create Spray Exit Data in temp storage for sorting.
        Ctr1 = 0
        For JctN = 1 To NumberOfComponentTypes(16)
            TmpJct = JctSpray(JctN)
            Ctr1 = Ctr1 + 1
            PipeIndex = PipeIndexFromTag(Math.Abs(TmpJct.PipeNumber(1)))
            Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
            If TmpJct.CustomName = "None" Then
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
            Else
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits & " " & TmpJct.CustomName
            End If
            TmpJct = Nothing
        Next JctN

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub
    ''' <summary>
    ''' Unlike most routines here, the pipe is found with JUNCTION.GetNthPipeIndex from the
    ''' junction's own index, taking its first connected pipe.
    ''' </summary>
    Private Sub CreateThreeWayValveData(ByRef InfoString() As String, ByRef InfoIndex As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer

        If EXE_Mode Then On Error Resume Next

        ' Create three way valve data in temp storage for sorting.
        Ctr1 = 0
        For JctN = 1 To NumberOfComponentTypes(27)
            TmpJct = JctThreeWayValve(JctN)
            Ctr1 = Ctr1 + 1
            PipeIndex = JUNCTION.GetNthPipeIndex(TmpJct.JctIndex, 1, False)
            Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
            If TmpJct.CustomName = "None" Then
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
            Else
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits & " " & TmpJct.CustomName
            End If
            TmpJct = Nothing
        Next JctN

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub
    ''' <summary>
    ''' Tee rows carry only the pipe diameter, never a custom name. Tees also come from category 6
    ''' pipe losses whose type text is exactly "Tee".
    ''' </summary>
    Private Sub CreateTeeData(ByRef InfoString() As String, ByRef InfoIndex As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer
        Dim LossName$
        Dim i As Integer
        Dim j As Integer

        If EXE_Mode Then On Error Resume Next

        LossName = "Tee"

        ' Create tee data in temp storage for sorting.
        Ctr1 = 0
        For JctN = 1 To NumberOfComponentTypes(7)
            TmpJct = JctTeeWye(JctN)
            ' The pipe used depends on JTeeWye.TYType: values up to 1 take the first connected
            ' pipe, 2 the second and 3 the third. Any other value adds no row.
            If TmpJct.JTeeWye.TYType <= 1 Then
                Ctr1 = Ctr1 + 1
                PipeIndex = JUNCTION.GetNthPipeIndex(TmpJct.JctIndex, 1, False)
                Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
            ElseIf TmpJct.JTeeWye.TYType = 2 Then
                Ctr1 = Ctr1 + 1
                PipeIndex = JUNCTION.GetNthPipeIndex(TmpJct.JctIndex, 2, False)
                Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
            ElseIf TmpJct.JTeeWye.TYType = 3 Then
                Ctr1 = Ctr1 + 1
                PipeIndex = JUNCTION.GetNthPipeIndex(TmpJct.JctIndex, 3, False)
                Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
            End If

            TmpJct = Nothing
        Next JctN
        'Also check for tees added to the pipes as general losses.
        For Ctr = 1 To MaxPipeIndex
            If PipeObj(Ctr).AddLossObj.NumAddLosses > 0 Then
                With PipeObj(Ctr).AddLossObj
                    For j = 1 To .NumAddLosses
                        If PipeObj(Ctr).AddLossObj(j) = 6 Then
                            ' Matches the fixed name "Tee" held in LossName, the same name the
                            ' callers leave out of the general components list.
                            If AddLossMgr.AddLossItem(.LossIndex(j)).AddLossType = LossName Then
                                For i = 1 To .Quantity(j)
                                    Ctr1 = Ctr1 + 1
                                    Temp_Values(Ctr1) = PipeObj(Ctr).IDFeet(diaChangeEnum.diaInput)
                                    Temp_Strings(Ctr1) = ToSTR(PipeObj(Ctr).ID) & " " & PipeObj(Ctr).IDUnits
                                Next
                            End If
                        End If
                    Next
                End With
            End If
        Next Ctr

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' A positive ValveType lists every valve junction once, whatever its own type. Rows for named
    ''' loss types come only from category 2 pipe losses whose type text matches LossTypeString.
    ''' </summary>
    Private Sub CreateValveData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal ValveType As Integer, ByVal LossTypeString As String)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer
        Dim i As Integer
        Dim j As Integer

        If EXE_Mode Then On Error Resume Next

        ' Create valve dat in temp storage for sorting.
        Ctr1 = 0
        ' ValveType is a switch here and is not compared with any junction field.
        If ValveType > 0 Then
            For JctN = 1 To NumberOfComponentTypes(8)
                TmpJct = JctValve(JctN)
                Ctr1 = Ctr1 + 1
                PipeIndex = PipeIndexFromTag(Math.Abs(TmpJct.PipeNumber(1)))
                Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
                If TmpJct.CustomName = "None" Then
                    Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
                Else
                    Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits & " " & TmpJct.CustomName
                End If
                TmpJct = Nothing
            Next JctN
        End If
        'Now check for any add losses -- if there is a valve material type then look for it.
        If Not EmptyString(LossTypeString) Then
            For Ctr = 1 To MaxPipeIndex
                If PipeObj(Ctr).AddLossObj.NumAddLosses > 0 Then
                    With PipeObj(Ctr).AddLossObj
                        For j = 1 To .NumAddLosses
                            If PipeObj(Ctr).AddLossObj(j) = 2 Then
                                If AddLossMgr.AddLossItem(.LossIndex(j)).AddLossType = LossTypeString Then
                                    For i = 1 To .Quantity(j)
                                        Ctr1 = Ctr1 + 1
                                        Temp_Values(Ctr1) = PipeObj(Ctr).IDFeet(diaChangeEnum.diaInput)
                                        Temp_Strings(Ctr1) = ToSTR(PipeObj(Ctr).ID) & " " & PipeObj(Ctr).IDUnits
                                    Next
                                End If
                            End If
                        Next
                    End With
                End If
            Next Ctr
        End If

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' Lists every venturi junction by its first pipe's diameter, with the custom name appended
    ''' when one is set.
    ''' </summary>
    Private Sub CreateVenturiData(ByRef InfoString() As String, ByRef InfoIndex As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer

        If EXE_Mode Then On Error Resume Next

        ' Create Venturi dat in temp storage for sorting.
        Ctr1 = 0
        For JctN = 1 To NumberOfComponentTypes(13)
            TmpJct = JctVenturi(JctN)
            Ctr1 = Ctr1 + 1
            PipeIndex = PipeIndexFromTag(Math.Abs(TmpJct.PipeNumber(1)))
            Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
            If TmpJct.CustomName = "None" Then
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
            Else
                Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits & " " & TmpJct.CustomName
            End If
            TmpJct = Nothing
        Next JctN

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' Shows rows in LST_Data, merging each run of identical consecutive strings into one
    ''' tab-separated line with the run length. An empty string becomes a blank line and restarts
    ''' the count. It reads InfoString(InfoIndex + 1), which the ReDim before each Create call
    ''' leaves empty.
    ''' </summary>
    Private Sub DisplayData(ByRef InfoString() As String, ByRef InfoIndex As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer

        Ctr1 = 1
        For Ctr = 1 To InfoIndex
            If Len(InfoString(Ctr)) = 0 Then
                LST_Data.AFTListAdd(" ", -1)
                Ctr1 = 1
            ElseIf InfoString(Ctr) = InfoString(Ctr + 1) Then
                Ctr1 = Ctr1 + 1
            Else
                ' The leading tab indents the row under its heading, and the second tab separates
                ' the count column.
                LST_Data.AFTListAdd(vbTab & InfoString(Ctr) & vbTab & Trim(Str(Ctr1)), -1)
                Ctr1 = 1
            End If
        Next Ctr

    End Sub

    ''' <summary>
    ''' File counterpart of DisplayData with the same run merging. Rows are written as ",text,count"
    ''' so a spreadsheet opening the file puts the text and the count in separate columns.
    ''' </summary>
    Private Sub FileData(ByRef FileNum As Integer, ByRef InfoString() As String, ByRef InfoIndex As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer

        Ctr1 = 1
        For Ctr = 1 To InfoIndex
            If Len(InfoString(Ctr)) = 0 Then
                PrintLine(FileNum, " ")
                Ctr1 = 1
            ElseIf InfoString(Ctr) = InfoString(Ctr + 1) Then
                Ctr1 = Ctr1 + 1
            Else
                ' Str adds a leading space for positive numbers, which Trim removes before the
                ' count is written.
                PrintLine(FileNum, "," & InfoString(Ctr) & "," & Trim(Str(Ctr1)))
                Ctr1 = 1
            End If
        Next Ctr

    End Sub
    ''' <summary>
    ''' Of the keys checked here, only F1 has an effect: it opens help the same way the Help button
    ''' does.
    ''' </summary>
    Private Sub BillForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
    End Sub

    ''' <summary>
    ''' SetFonts runs before the On Error statement, so an error there is raised even in EXE_Mode.
    ''' The later loading steps run with errors skipped in that mode.
    ''' </summary>
    Private Sub BillForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        If EXE_Mode Then On Error Resume Next
        SetFormStyles(Me, 0)

        'Set up pipe additional losses
        COMPDATA.AddLossMgr.SetupAddLossInfo()

        ' LoadList comes after SetupAddLossInfo because it reads AddLossMgr type counts and names
        ' to build the elbow, valve, check valve and general component subgroups.
        LoadList()

        ' Resets any wait cursor once the list is filled.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills LST_Data with the whole report: pipe groups first, then each component section in a
    ''' fixed order, each shown only when its condition holds. BTN_Export_Click repeats the same
    ''' order and conditions for the file, so a section added here has to be added there as well to
    ''' keep the two outputs alike.
    ''' </summary>
    Private Sub LoadList()

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim InfoIndex As Integer
        Dim InfoString(10000) As String
        Dim MaterialName$
        Dim FittingType As Integer
        Dim ElbowType As Integer
        Dim ValveType As Integer
        Dim GenCompType As Integer
        Dim LossType As Integer

        'Create Pipe info (in report format). This has the outer order as Length of Pipe.
        CreatePipeInfo(InfoString, InfoIndex)

        ' Every item below is added between BindStart here and BindEnd at the end of the method.
        LST_Data.BindStart()

        ' Run counting for segment lines works as in the export: Ctr1 is the number of identical
        ' lines seen so far, including the current one.
        Ctr1 = 1
        For Ctr = 1 To InfoIndex
            If Len(InfoString(Ctr)) = 0 Then
                LST_Data.AFTListAdd(" ", -1)
            ElseIf Len(InfoString(Ctr - 1)) = 0 Then
                ' A line whose predecessor is empty is a group heading. InfoString(0) is never
                ' set, so the first line counts as a heading too.
                Ctr1 = 1
                LST_Data.AFTListAdd(InfoString(Ctr), -1)
            ElseIf InStr(InfoString(Ctr), "Number of Pipe Segments") > 0 Then
                ' The segment-count and total-length lines are added as they are, without a count
                ' column.
                LST_Data.AFTListAdd(InfoString(Ctr), -1)
            ElseIf InStr(InfoString(Ctr), "Total Length of Pipe") > 0 Then
                LST_Data.AFTListAdd(InfoString(Ctr), -1)
            ElseIf InfoString(Ctr) = InfoString(Ctr + 1) Then
                ' Equal to the next line, so only the run grows. The run's last line is added
                ' below with the full count.
                Ctr1 = Ctr1 + 1
            Else
                ' Segment rows are indented with a tab and followed by their count. For example,
                ' three 20 ft segments in a group show as one row with 3.
                LST_Data.AFTListAdd(vbTab & InfoString(Ctr) & vbTab & Trim(Str(Ctr1)), -1)
                Ctr1 = 1
            End If
        Next Ctr

        ' Create Elbow  Information and add to list.
        If NumberOfComponentTypes(6) > 0 Or AddLossCatUsed(1) Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            LST_Data.AFTListAdd("Elbows", -1)
            ' As in the export, entry 0 named "None" covers elbows without a loss type name, and
            ' entries 1 to NumTypes take the elbow loss type names.
            For LossType = 0 To AddLossMgr(1).NumTypes
                If LossType = 0 Then
                    MaterialName = "None"
                Else
                    MaterialName = AddLossMgr(1).TypeName(LossType)
                End If

                ' The ElbowType values must match the JElbow.ElbowType codes that CreateBendData
                ' compares. Names outside this list get -1 and show only pipe losses of that name.
                Select Case MaterialName

                    Case "None"
                        FittingType = 6
                        ElbowType = 3
                    Case "Standard Threaded"
                        FittingType = 6
                        ElbowType = 1
                    Case "Mitre"
                        FittingType = 6
                        ElbowType = 2
                    Case "Smooth Flanged"
                        FittingType = 6
                        ElbowType = 0
                    Case Else
                        FittingType = 6
                        ElbowType = -1
                End Select
                ' A fresh buffer for each subgroup keeps stale rows away from the slot after the
                ' last row, which DisplayData reads.
                ReDim InfoString(10000)
                CreateBendData(InfoString, InfoIndex, ElbowType, MaterialName)

                If InfoIndex > 0 Then

                    If EmptyString(MaterialName) Then
                        LST_Data.AFTListAdd("User Specified", -1)
                    Else
                        LST_Data.AFTListAdd(MaterialName, -1)
                    End If
                    ' The total counts every row, while DisplayData may show fewer lines because
                    ' repeats are merged.
                    LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                    DisplayData(InfoString, InfoIndex)
                End If
            Next LossType
        End If
        ' Create Tee  Information and add to list.
        If NumberOfComponentTypes(7) > 0 Or AddLossCatUsed(6) Then
            ' Heading and total are added only when rows come back, since general additional
            ' losses alone also enable this section.
            ReDim InfoString(10000)
            CreateTeeData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                ' blank line
                LST_Data.AFTListAdd(" ", -1)
                LST_Data.AFTListAdd("Tees and Wyes", -1)
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If

        ' Create Branch Information and add to list.
        If NumberOfComponentTypes(1) > 0 Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            LST_Data.AFTListAdd("Branches", -1)
            ReDim InfoString(10000)
            ' The Branches heading is already added even if CreateBranchData returns no rows.
            CreateBranchData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If

        If NumberOfComponentTypes(11) > 0 Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            LST_Data.AFTListAdd("Dead Ends", -1)
            ReDim InfoString(10000)
            CreateDeadEndData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If
        ' Create Spray exit Information and add to list.
        If NumberOfComponentTypes(16) > 0 Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            LST_Data.AFTListAdd("Spray Discharge Exits", -1)
            ReDim InfoString(10000)
            CreateSprayData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If
        ' Create Valve Information and add to list.
        If NumberOfComponentTypes(8) > 0 Or AddLossCatUsed(2) Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            LST_Data.AFTListAdd("Valves", -1)
            ' "None" turns on the junction pass in CreateValveData, listing all valve junctions.
            ' Named types list only matching category 2 pipe losses.
            For LossType = 0 To AddLossMgr(2).NumTypes
                If LossType = 0 Then
                    MaterialName = "None"
                Else
                    MaterialName = AddLossMgr(2).TypeName(LossType)
                End If
                Select Case MaterialName

                    Case "None"
                        FittingType = 8
                        ValveType = 1
                    Case Else
                        FittingType = 8
                        ValveType = -1
                End Select
                ReDim InfoString(10000)
                CreateValveData(InfoString, InfoIndex, ValveType, MaterialName)
                If InfoIndex > 0 Then
                    If EmptyString(MaterialName) Then
                        LST_Data.AFTListAdd("User Specified", -1)
                    Else
                        LST_Data.AFTListAdd(MaterialName, -1)
                    End If
                    LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                    DisplayData(InfoString, InfoIndex)
                End If
            Next LossType
        End If

        ' Create Control Valve Information and add to list.
        If NumberOfComponentTypes(9) > 0 Then
            ' HaveTitle keeps the "Control Valves" heading to one copy, in front of the first
            ' non-empty group among PRV, PSV and FCV.
            Dim HaveTitle As Boolean = False
            'PRV's
            ReDim InfoString(10000)
            ' 0, 1 and 2 select junctions by JControlValve.ValveType for the PRV, PSV and FCV
            ' groups.
            CreateControlValveData(InfoString, InfoIndex, 0)
            If InfoIndex > 0 Then
                If Not HaveTitle Then
                    ' blank line
                    LST_Data.AFTListAdd(" ", -1)
                    LST_Data.AFTListAdd("Control Valves", -1)
                    HaveTitle = True
                End If
                LST_Data.AFTListAdd("PRV's", -1)
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
            'PSV's
            ReDim InfoString(10000)
            CreateControlValveData(InfoString, InfoIndex, 1)
            If InfoIndex > 0 Then
                If Not HaveTitle Then
                    ' blank line
                    LST_Data.AFTListAdd(" ", -1)
                    LST_Data.AFTListAdd("Control Valves", 1)
                    HaveTitle = True
                End If
                LST_Data.AFTListAdd("PSV's", -1)
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
            'FCV's
            ReDim InfoString(10000)
            CreateControlValveData(InfoString, InfoIndex, 2)
            If InfoIndex > 0 Then
                If Not HaveTitle Then
                    ' blank line
                    LST_Data.AFTListAdd(" ", -1)
                    LST_Data.AFTListAdd("Control Valves", -1)
                    HaveTitle = True
                End If
                LST_Data.AFTListAdd("FCV's", -1)
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If

        ' Create Check Valve Information And add to list.
        If NumberOfComponentTypes(10) > 0 Or AddLossCatUsed(3) Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            LST_Data.AFTListAdd("Check Valves", -1)
            ' For check valves only "None" enables junctions, and only those whose
            ' JCheckValve.ValveType is 3.
            For LossType = 0 To AddLossMgr(3).NumTypes
                If LossType = 0 Then
                    MaterialName = "None"
                Else
                    MaterialName = AddLossMgr(3).TypeName(LossType)
                End If
                Select Case MaterialName

                    Case "None"
                        FittingType = 8
                        ValveType = 3
                    Case Else
                        FittingType = 8
                        ValveType = -1
                End Select
                ReDim InfoString(10000)
                CreateCheckValveData(InfoString, InfoIndex, ValveType, MaterialName)
                If InfoIndex > 0 Then
                    If EmptyString(MaterialName) Then
                        LST_Data.AFTListAdd("User Specified", -1)
                    Else
                        LST_Data.AFTListAdd(MaterialName, -1)
                    End If
                    LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                    DisplayData(InfoString, InfoIndex)
                End If
            Next LossType
        End If

        If NumberOfComponentTypes(27) > 0 Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            LST_Data.AFTListAdd("Three-Way Valves", -1)
            ReDim InfoString(10000)
            CreateThreeWayValveData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If

        ' Create Relief Valve Information and add to list.
        If NumberOfComponentTypes(21) > 0 Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            ' The heading is added before either subgroup is known to have rows, unlike the
            ' control valve section.
            LST_Data.AFTListAdd("Relief Valves", -1)
            'Internal
            ReDim InfoString(10000)
            ' 1 and 2 select relief valves by JReliefValve.ValveType for the internal and at-exit
            ' subgroups.
            CreateReliefValveData(InfoString, InfoIndex, 1)
            If InfoIndex > 0 Then
                LST_Data.AFTListAdd("Relief Valves Internal", -1)
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
            'At exit
            ReDim InfoString(10000)
            CreateReliefValveData(InfoString, InfoIndex, 2)
            If InfoIndex > 0 Then
                LST_Data.AFTListAdd("Relief Valves at Exit", -1)
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If

        ' Create Orifice Information and add to list.
        If NumberOfComponentTypes(12) > 0 Or AddLossCatUsed(4) Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            LST_Data.AFTListAdd("Orifices", -1)
            ReDim InfoString(10000)
            ' All orifices, from junctions and category 4 pipe losses, are shown in one group
            ' without subgroups.
            CreateOrificeData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If

        ' Create screen Information and add to list.
        If NumberOfComponentTypes(14) > 0 Or AddLossCatUsed(6) Then
            ' Screens can come from category 6 losses named "Screen", so general additional losses
            ' also enable this section.
            ReDim InfoString(10000)
            CreateScreenData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                ' blank line
                LST_Data.AFTListAdd(" ", -1)
                LST_Data.AFTListAdd("Screens", -1)
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If

        ' Create Venturi Information and add to list.
        If NumberOfComponentTypes(13) > 0 Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            LST_Data.AFTListAdd("Venturis", -1)
            ReDim InfoString(10000)
            CreateVenturiData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If
        ' Create Area Change Information and add to list.
        If NumberOfComponentTypes(5) > 0 Or AddLossCatUsed(0) Then
            'Contractions
            Dim HaveTitle As Boolean = False
            ' Contractions (Transition 2) are shown before expansions (Transition 1) under one
            ' shared heading.
            ReDim InfoString(10000)
            CreateAreaChangeData(InfoString, InfoIndex, 2)
            If InfoIndex > 0 Then
                If Not HaveTitle Then
                    ' blank line
                    LST_Data.AFTListAdd(" ", -1)
                    LST_Data.AFTListAdd("Area Changes", -1)
                    HaveTitle = True
                End If
                LST_Data.AFTListAdd("Contractions", -1)
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
            'Expansions
            ReDim InfoString(10000)
            CreateAreaChangeData(InfoString, InfoIndex, 1)
            If InfoIndex > 0 Then
                If Not HaveTitle Then
                    ' blank line
                    LST_Data.AFTListAdd(" ", -1)
                    LST_Data.AFTListAdd("Area Changes", -1)
                    HaveTitle = True
                End If
                LST_Data.AFTListAdd("Expansions", -1)
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If
        ' Create Heat Exchanger Information And add to list.
        If NumberOfComponentTypes(15) > 0 Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            LST_Data.AFTListAdd("Heat Exchangers", -1)
            ReDim InfoString(10000)
            CreateHexData(InfoString, InfoIndex)
            If InfoIndex > 0 Then
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If

        ' Create general component Type data and add to list.
        If NumberOfComponentTypes(20) > 0 Or AddLossCatUsed(6) Then
            Dim HaveTitle As Boolean = False
            ' Entry 0 lists general component junctions. Entries named "Screen" or "Tee" are
            ' passed on as "None" with junctions skipped, since those names are counted in their
            ' own sections.
            For LossType = 0 To AddLossMgr(6).NumTypes
                If LossType = 0 Then
                    MaterialName = "None"
                Else
                    MaterialName = AddLossMgr(6).TypeName(LossType)
                End If
                Select Case MaterialName

                    Case "None"
                        FittingType = 20
                        GenCompType = 0
                    Case "Screen"
                        MaterialName = "None"
                        FittingType = 20
                        GenCompType = -1
                    Case "Tee"
                        MaterialName = "None"
                        FittingType = 20
                        GenCompType = -1
                    Case Else
                        FittingType = 20
                        GenCompType = -1
                End Select
                ReDim InfoString(10000)
                ' GenCompType only switches the junction pass; it is not compared with any
                ' junction field.
                CreateGenCompData(InfoString, InfoIndex, GenCompType, MaterialName)
                If InfoIndex > 0 Then
                    If Not HaveTitle Then
                        ' blank line
                        LST_Data.AFTListAdd(" ", -1)
                        LST_Data.AFTListAdd("General Components", -1)
                        HaveTitle = True
                    End If

                    If EmptyString(MaterialName) Then
                        LST_Data.AFTListAdd("User Specified", -1)
                    Else
                        LST_Data.AFTListAdd(MaterialName, -1)
                    End If
                    LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                    DisplayData(InfoString, InfoIndex)
                End If
            Next LossType
        End If

        ' Create Other component Type data and add to list.
        If NumberOfComponentTypes(17) > 0 Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            LST_Data.AFTListAdd("Pumps", -1)
            ReDim InfoString(10000)
            ' Pumps are listed by name; equal names share one row with a count.
            CreateMiscData(InfoString, InfoIndex, 17)
            If InfoIndex > 0 Then
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If

        If NumberOfComponentTypes(18) > 0 Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            LST_Data.AFTListAdd("Jet Pumps", -1)
            ReDim InfoString(10000)
            CreateMiscData(InfoString, InfoIndex, 18)
            If InfoIndex > 0 Then
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If

        If NumberOfComponentTypes(2) > 0 Then
            ' blank line
            LST_Data.AFTListAdd(" ", -1)
            LST_Data.AFTListAdd("Reservoirs", -1)
            ReDim InfoString(10000)
            ' Reservoirs are found by JctType 2 across all junctions and listed by name.
            CreateMiscData(InfoString, InfoIndex, 2)
            If InfoIndex > 0 Then
                LST_Data.AFTListAdd("Total= " & ToSTR(InfoIndex), -1)
                DisplayData(InfoString, InfoIndex)
            End If
        End If

        ' Closes the batch of additions opened by BindStart.
        LST_Data.BindEnd()

    End Sub
    ''' <summary>
    ''' Creates the relief valve data for the given relief valve type.
    ''' </summary>
    ''' <param name="InfoString">The strings for storing
    ''' </param>
    ''' <param name="InfoIndex">Number of strings made.
    ''' </param>
    ''' <param name="ValveType">Relief valve type (1 internal, 2 at exit).
    ''' </param>
    ''' <remarks></remarks>
    Private Sub CreateReliefValveData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal ValveType As Integer)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer

        If EXE_Mode Then On Error Resume Next

        ' Create valve dat in temp storage for sorting.
        Ctr1 = 0
        ' A ValveType of 0 or less returns no rows. Otherwise only relief valves whose
        ' JReliefValve.ValveType matches are listed, each keyed by the first pipe's diameter.
        If ValveType > 0 Then
            For JctN = 1 To NumberOfComponentTypes(21)
                TmpJct = JctReliefValve(JctN)
                If TmpJct.JReliefValve.ValveType = ValveType Then
                    Ctr1 = Ctr1 + 1
                    PipeIndex = PipeIndexFromTag(Math.Abs(TmpJct.PipeNumber(1)))
                    Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
                    If TmpJct.CustomName = "None" Then
                        Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
                    Else
                        Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits & " " & TmpJct.CustomName
                    End If
                End If
                TmpJct = Nothing
            Next JctN
        End If

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' Check valve rows come from junction check valves whose JCheckValve.ValveType equals
    ''' ValveType, skipped when ValveType is 0 or less. Further rows come from each unit of every
    ''' category 3 pipe loss whose type text matches LossTypeString.
    ''' </summary>
    Private Sub CreateCheckValveData(ByRef InfoString() As String, ByRef InfoIndex As Integer, ByVal ValveType As Integer, ByVal LossTypeString As String)

        Dim Ctr As Integer
        Dim Ctr1 As Integer
        Dim Temp_Values(10000) As Single
        Dim Temp_Strings(10000) As String
        Dim JctN As Integer
        Dim TmpJct As CJctCommon
        Dim PipeIndex As Integer
        Dim i As Integer
        Dim j As Integer

        If EXE_Mode Then On Error Resume Next

        ' Create valve dat in temp storage for sorting.
        Ctr1 = 0
        ' Named loss types reach this routine with ValveType -1, so their subgroups hold pipe
        ' losses only.
        If ValveType > 0 Then
            For JctN = 1 To NumberOfComponentTypes(10)
                TmpJct = JctCheckValve(JctN)
                If TmpJct.JCheckValve.ValveType = ValveType Then
                    Ctr1 = Ctr1 + 1
                    PipeIndex = PipeIndexFromTag(Math.Abs(TmpJct.PipeNumber(1)))
                    Temp_Values(Ctr1) = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
                    If TmpJct.CustomName = "None" Then
                        Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits
                    Else
                        Temp_Strings(Ctr1) = ToSTR(PipeObj(PipeIndex).ID) & " " & PipeObj(PipeIndex).IDUnits & " " & TmpJct.CustomName
                    End If
                End If
                TmpJct = Nothing
            Next JctN
        End If

        'Now check for any add losses -- if there is a valve material type then look for it.
        If Not EmptyString(LossTypeString) Then
            For Ctr = 1 To MaxPipeIndex
                If PipeObj(Ctr).AddLossObj.NumAddLosses > 0 Then
                    With PipeObj(Ctr).AddLossObj
                        For j = 1 To .NumAddLosses
                            ' Category 3 holds the check valve pipe losses, matching the
                            ' AddLossCatUsed(3) flag that enables this section.
                            If PipeObj(Ctr).AddLossObj(j) = 3 Then
                                If AddLossMgr.AddLossItem(.LossIndex(j)).AddLossType = LossTypeString Then
                                    For i = 1 To .Quantity(j)
                                        Ctr1 = Ctr1 + 1
                                        Temp_Values(Ctr1) = PipeObj(Ctr).IDFeet(diaChangeEnum.diaInput)
                                        Temp_Strings(Ctr1) = ToSTR(PipeObj(Ctr).ID) & " " & PipeObj(Ctr).IDUnits
                                    Next
                                End If
                            End If
                        Next
                    End With
                End If
            Next Ctr
        End If

        SortSingleArrayWithStringDescending(Temp_Values, Temp_Strings, Ctr1)

        InfoIndex = Ctr1
        For Ctr = 1 To InfoIndex
            InfoString(Ctr) = Temp_Strings(Ctr)
        Next Ctr

    End Sub

    ''' <summary>
    ''' Prints what LST_Data currently shows, so the printout matches the list that LoadList built.
    ''' </summary>
    Private Sub BTN_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Print.Click
        PrintText(LST_Data)
    End Sub

End Class
