' Manages design requirements (constraint sets) on this control: renaming a pipe set, saving pipe
' sets to a text file, listing constraint family names, and labelling the application grid's
' columns. The tab-change handler ties these together. It stores the chosen object type in
' ActiveDesignReqObjType, reloads the family list and rebuilds both grids for that type.
' UpdateDRApplicationGridHeaders reads that same field to pick the pipe, pump, control valve or
' junction collection it formats. Sets are addressed by 1-based index, and CurrentDesignReqIndex
' marks the set that is renamed or saved on its own.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid.Classic

Partial Public Class SizingDesignRequirementsUC
    Inherits UserControl


    ''' <summary>
    ''' Asks for a new name and applies it to the pipe set at CurrentDesignReqIndex and to every
    ''' pipe that refers to that set by its old name; it works only on PipeConstraints and PipeObj,
    ''' whichever tab is active.
    ''' </summary>
    Private Sub RenameConstraintSet()

        Dim DesignReqIndex As Integer
        Dim DesignReqIndex_Exist As Integer
        Dim ConstraintName As String

        Dim iPipe As Integer

        Dim ConstraintNameExist As String

        Dim DialogResult As Windows.Forms.DialogResult
        Dim NameFrm As New NameForm


        ' Outside EXE_Mode no handler is installed, so a run-time error goes up to the caller
        ' instead of being dropped at ERROR_HANDLER.
        If EXE_Mode Then
            On Error GoTo ERROR_HANDLER
        End If

        With NameFrm
            .Text = "Rename Design Requirement"
            .LBL_Header.Text = "Design Requirement Name:"
            With .TXT_Name
                ' Selecting the whole text means typing replaces whatever the dialog's name box
                ' starts with.
                .Select(0, Len(.Text))
            End With
            DialogResult = .ShowDialog(Me)
            ' A cancelled dialog or a name that is empty after trimming leaves both the set and
            ' the pipes unchanged; a name of only spaces counts as empty.
            If DialogResult = Windows.Forms.DialogResult.Cancel _
                Or Len(Trim(.TXT_Name.Text)) = 0 Then
                Exit Sub
            End If
            ConstraintName = Trim(.TXT_Name.Text)
        End With


        DesignReqIndex = CurrentDesignReqIndex
        ' The old name must be read before the set is renamed, because pipes are matched by name
        ' below; reading it afterwards would search every pipe for the new name and rename
        ' nothing.
        ConstraintNameExist = PipeConstraints.ConstraintSet(DesignReqIndex).SetName

        ' rename constraint in Constraint Manager
        PipeConstraints.ConstraintSet(DesignReqIndex).SetName = ConstraintName

        ' Rename constraint in Pipes
        For iPipe = 1 To MaxPipeIndex
            With PipeObj(iPipe)
                ' A pipe keeps its own numbering of the sets it uses, so its local slot can differ
                ' from DesignReqIndex; for example, the manager's set 3 might sit at slot 1 on a
                ' pipe. A result above zero means the pipe refers to the old name.
                DesignReqIndex_Exist = .GetConstraintIndexForPipe(ConstraintNameExist)
                If DesignReqIndex_Exist > 0 Then
                    .RenameConstraint(DesignReqIndex_Exist, ConstraintName)
                End If
            End With
        Next iPipe

        ' Without this exit the normal path would fall through into the handler label.
        Exit Sub

' The error is dropped without a message, so a failure partway through the loop leaves the set
' renamed but only the earlier pipes updated.
ERROR_HANDLER:
        Exit Sub
    End Sub


    ''' <summary>
    ''' Index 0 writes only the current set; any other value writes sets 1 through
    ''' NumConstraintSets. The file holds a title line, a section tag, a count line, and then each
    ''' set as written by WriteConstraintSet, renumbered from 1.
    ''' </summary>
    Private Sub SaveConstraintSet(ByVal Index As Integer)
        ' With Resume Next, errors do not stop the save. Err.Number is checked after the
        ' dialog, so a dialog failure is reported before any file is opened, and again after the
        ' file is closed.
        On Error Resume Next

        ' Must do an update here in case current constraint values in grid are not registered
        If CurrentDesignReqIndex > 0 Then
            UpdateCurrentDesignReq()
        End If

        Dim SaveIndex As Integer

        Dim FileTtl As String
        Dim TempStringCMDialogError As String
        Dim FileNumber As Integer

        Dim ConstraintSetIndexFrom As Integer
        Dim ConstraintSetIndexTo As Integer
        Dim NumConstraintSets2Save As String
        Dim DialogResult As Windows.Forms.DialogResult
        Dim FirstSaveIndex As Integer

        With FORMMDI.CMDialogSave
            .CheckPathExists = True
            .ShowHelp = False
            .OverwritePrompt = True
            .Title = "Save Design Requirement"
            .Filter = "Data Files (*.dat)|*.dat|All Files (*.*)|*.*"
            .FilterIndex = 1
            .DefaultExt = "dat"
            .FileName = "*.dat"      ' Pass this value to Common dialog box user interface
            DialogResult = .ShowDialog(Me)
            ' Cancelling returns before any file is opened or overwritten.
            If DialogResult = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        End With

        If Err.Number <> 0 Then
            TempStringCMDialogError = "The following error occurred while saving data:" & vbNewLine & vbNewLine & Space(6) & CMDialogErrorCheck(Err.Number)
            Beep()
            MsgBox(TempStringCMDialogError, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        FileTtl = FORMMDI.CMDialogSave.FileName

        ' Example: with five sets, a nonzero Index gives the range 1 to 5, and Index 0 with
        ' CurrentDesignReqIndex 3 gives the range 3 to 3. If CurrentDesignReqIndex is 0, the range
        ' is 0 to 0 and set 0 is written.
        If Index = 0 Then  ' when index = 0 this means that one design requirement has been picked to be saved
            FirstSaveIndex = CurrentDesignReqIndex
            SaveIndex = FirstSaveIndex
        Else
            FirstSaveIndex = 1
            SaveIndex = PipeConstraints.NumConstraintSets

        End If

        ' Clearing here means the check after FileClose reports only errors from opening and
        ' writing the file, not earlier ones already handled.
        Err.Clear()
        ' FreeFile returns a file number not in use, so this save cannot collide with another open
        ' file handle.
        FileNumber = FreeFile()

        ' Output mode replaces any existing file; the user has already confirmed the overwrite
        ' through OverwritePrompt.
        FileOpen(FileNumber, FORMMDI.CMDialogSave.FileName, OpenMode.Output)
        PrintLine(FileNumber, AFTAppNameVer & " Constraint Sets")
        PrintLine(FileNumber, "[DESIGN REQUIREMENTS]")

        ' The count is the size of the inclusive range, e.g. 5 - 1 + 1 = 5 for all five sets, or 3
        ' - 3 + 1 = 1 when only set 3 is saved.
        NumConstraintSets2Save = "Number Design Requirement =" & CStr(SaveIndex - FirstSaveIndex + 1)
        PrintLine(FileNumber, NumConstraintSets2Save)
        For ConstraintSetIndexFrom = FirstSaveIndex To SaveIndex
            ' Renumbering makes the file always start at 1: saving set 3 alone writes it as set 1,
            ' and saving sets 1 to 5 keeps their numbers.
            ConstraintSetIndexTo = ConstraintSetIndexFrom - FirstSaveIndex + 1
            PipeConstraints.WriteConstraintSet(ConstraintSetIndexFrom, FileNumber, ConstraintSetIndexTo)
        Next ConstraintSetIndexFrom
        ' With Resume Next in force, FileClose still runs after a failed print or write, so the
        ' file number is released before the single error check below.
        FileClose(FileNumber)
        If Err.Number <> 0 Then
            Beep()
            MsgBox("The following error occurred while saving data:" & vbNewLine & vbNewLine & Space(6) & Err.Description, MsgBoxStyle.Exclamation, AFTAppName)
        End If

    End Sub

    Private Sub SetConstraintComboBoxIndices()

    End Sub

    ''' <summary>
    ''' Clears ConstraintFamilyNameList and refills it with the distinct family names from the
    ''' collection chosen by ConstraintType, using each name as both key and value. If the
    ''' collection has no constraint types, or the enum value matches no case, the list is left
    ''' empty.
    ''' </summary>
    Private Function LoadConstraintFamilyNameList(ByVal ConstraintType As constraintTypeEnum) As Boolean


        Dim ConstraintTypeIndex As Integer


        '*********************************************************************
        ' load combo list for pipe constraint type
        ' build list of subsets
        ' *******************************************************************

        ' clear list

        ConstraintFamilyNameList.Clear()

        Select Case ConstraintType
            Case constraintTypeEnum.constraintPipes
                With ConstraintFamilyNameList
                    For ConstraintTypeIndex = 1 To PipeConstraints.NumConstraintTypes
                        ' Several constraint types can share a family name; the Keys check keeps
                        ' each name in the list only once, at the position of its first type.
                        If Not .Keys.Contains(PipeConstraints.ConstraintTypeFamilyName(ConstraintTypeIndex)) Then
                            .Add(PipeConstraints.ConstraintTypeFamilyName(ConstraintTypeIndex), PipeConstraints.ConstraintTypeFamilyName(ConstraintTypeIndex))
                        End If
                    Next ConstraintTypeIndex
                End With

            Case constraintTypeEnum.constraintPumps
                With ConstraintFamilyNameList
                    For ConstraintTypeIndex = 1 To PumpConstraints.NumConstraintTypes
                        If Not .Keys.Contains(PumpConstraints.ConstraintTypeFamilyName(ConstraintTypeIndex)) Then
                            .Add(PumpConstraints.ConstraintTypeFamilyName(ConstraintTypeIndex), PumpConstraints.ConstraintTypeFamilyName(ConstraintTypeIndex))
                        End If
                    Next ConstraintTypeIndex
                End With

            Case constraintTypeEnum.constraintCVs
                With ConstraintFamilyNameList
                    For ConstraintTypeIndex = 1 To CVConstraints.NumConstraintTypes
                        If Not .Keys.Contains(CVConstraints.ConstraintTypeFamilyName(ConstraintTypeIndex)) Then
                            .Add(CVConstraints.ConstraintTypeFamilyName(ConstraintTypeIndex), CVConstraints.ConstraintTypeFamilyName(ConstraintTypeIndex))
                        End If
                    Next ConstraintTypeIndex
                End With

            Case constraintTypeEnum.constraintJcts
                With ConstraintFamilyNameList
                    For ConstraintTypeIndex = 1 To JctConstraints.NumConstraintTypes
                        If Not .Keys.Contains(JctConstraints.ConstraintTypeFamilyName(ConstraintTypeIndex)) Then
                            .Add(JctConstraints.ConstraintTypeFamilyName(ConstraintTypeIndex), JctConstraints.ConstraintTypeFamilyName(ConstraintTypeIndex))
                        End If
                    Next ConstraintTypeIndex
                End With


        End Select
    End Function

    ''' <summary>
    ''' When the tab changes, records the new object type, then reloads the family names, the
    ''' definition grid and the application grid for it, and sets the icon and panel captions to
    ''' match. Both panels stay hidden while this is done and are shown again at the end.
    ''' </summary>
    Private Sub TBS_DesignRequirementType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBS_DesignRequirementType.SelectedIndexChanged

        With TBS_DesignRequirementType
            ' With no tab pages SelectedTab is Nothing, so this guard avoids reading its Name.
            If .TabPages.Count > 0 Then
                PNL_DefineDR.Visible = False
                PNL_AssignDR.Visible = False

                ' Tabs are matched by control name. A tab that is none of the four leaves the
                ' previous type, grids and captions in place, and the panels are still shown
                ' again.
                Select Case .SelectedTab.Name

                    Case TAB_Pipes.Name
                        ' UpdateDRApplicationGridHeaders chooses its branch from
                        ' ActiveDesignReqObjType, so the field is set before the grids are
                        ' rebuilt.
                        ActiveDesignReqObjType = constraintTypeEnum.constraintPipes
                        LoadConstraintFamilyNameList(constraintTypeEnum.constraintPipes)
                        SetupDRGrid(constraintTypeEnum.constraintPipes)
                        LoadObjectsIntoDRApplicationGridAndSelect(constraintTypeEnum.constraintPipes)
                        PIC_ObjType.Image = My.Resources.ti_tb_Optimization_PipeParameters
                        PNL_DefineDR.Caption = "Define Pipe Design Requirements"
                        PNL_AssignDR.Caption = "Assign Design Requirements to Pipes:"
                        ' Only the pipe view shows the collapse-all option; the three other cases
                        ' hide it.
                        OPT_DisplayDRApplication_CollapseAll.Visible = True
                    Case TAB_Pumps.Name
                        ActiveDesignReqObjType = constraintTypeEnum.constraintPumps
                        LoadConstraintFamilyNameList(constraintTypeEnum.constraintPumps)
                        SetupDRGrid(constraintTypeEnum.constraintPumps)
                        LoadObjectsIntoDRApplicationGridAndSelect(constraintTypeEnum.constraintPumps)
                        PIC_ObjType.Image = My.Resources.ti_tb_Optimization_PumpParameters
                        PNL_DefineDR.Caption = "Define Compressor/Fan Design Requirements"
                        PNL_AssignDR.Caption = "Assign Design Requirements to Compressors/Fans:"
                        OPT_DisplayDRApplication_CollapseAll.Visible = False
                    Case TAB_ControlValves.Name
                        ActiveDesignReqObjType = constraintTypeEnum.constraintCVs
                        LoadConstraintFamilyNameList(constraintTypeEnum.constraintCVs)
                        SetupDRGrid(constraintTypeEnum.constraintCVs)
                        LoadObjectsIntoDRApplicationGridAndSelect(constraintTypeEnum.constraintCVs)
                        PIC_ObjType.Image = My.Resources.ti_tb_Optimization_ControlValveParameters
                        PNL_DefineDR.Caption = "Define Control Valve Design Requirements"
                        PNL_AssignDR.Caption = "Assign Design Requirements to Control Valves:"
                        OPT_DisplayDRApplication_CollapseAll.Visible = False
                    Case TAB_GeneralJunctions.Name
                        ActiveDesignReqObjType = constraintTypeEnum.constraintJcts
                        LoadConstraintFamilyNameList(constraintTypeEnum.constraintJcts)
                        SetupDRGrid(constraintTypeEnum.constraintJcts)
                        LoadObjectsIntoDRApplicationGridAndSelect(constraintTypeEnum.constraintJcts)
                        PIC_ObjType.Image = My.Resources.ti_tb_Optimization_GeneralJunctionParameters
                        PNL_DefineDR.Caption = "Define General Junction Design Requirements"
                        PNL_AssignDR.Caption = "Assign Design Requirements to General Junctions:"
                        OPT_DisplayDRApplication_CollapseAll.Visible = False

                End Select

                PNL_DefineDR.Visible = True
                PNL_AssignDR.Visible = True
            End If
        End With


        ' While LoadFlag is set the label update is skipped; once it is cleared, each tab change
        ' refreshes the label.
        If LoadFlag = False Then
            UpdateNumberShownLabel()
        End If

    End Sub


    Private Sub BTN_CreateDesignRequirement_Click_DEAD(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Header text for each set column is the set name on one line and its size condition on the
    ''' next, for example "( &gt; 4 in )". The text becomes "( Undefined )" when the size value is
    ''' 0. Each header cell is also tagged with the set index it shows, and the label column is
    ''' tagged with 0.
    ''' </summary>
    Private Sub UpdateDRApplicationGridHeaders()
        '**************************************************************************************************
        ' Purpose: Update only grid column headers for constraint sets and the constraint condition.
        '          This will always occur when a new constraint set is added or reordered .
        '          This may occur with a change in units.
        '          This should not occur when a constraint value is changed because only that cell will be updated.
        '**************************************************************************************************

        Dim iConstraintSet As Integer ' array index for constraint sets 
        Dim AppCondition As Integer
        Dim CondStr As String           ' string used to hold constraint condition.  One of >,<, or = 
        Dim UnitsStr As String
        Dim ValueStr As String
        Dim ConstraintSetName As String ' name of constraint set name


        Select Case ActiveDesignReqObjType

            Case constraintTypeEnum.constraintPipes
                With GRD_DesignReqApplication
                    ' The header row is given a fixed height so both lines of each header fit.
                    .RowHeight(0) = 30
                    .Cell(CellPropertySettings.flexcpText, 0, 0) = "Common Size Groups"
                    CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, 0, 0, 0)
                    ' The loop runs over the grid's existing columns, so the grid must already
                    ' hold one column per set; in this branch column i shows set i.
                    For iConstraintSet = 1 To .Cols - 1
                        ConstraintSetName = PipeConstraints.ConstraintSet(iConstraintSet).SetName
                        AppCondition = PipeConstraints.ConstraintSet(iConstraintSet).ConstraintIndex(ConstraintOptions.size)

                        ' A size value of exactly 0 is shown as undefined; the condition and units
                        ' are not displayed for it.
                        If PipeConstraints.ConstraintSet(iConstraintSet).ConstraintValue(ConstraintOptions.size) <> 0 Then
                            ValueStr = CommonStrings.ToSTR(PipeConstraints.ConstraintSet(iConstraintSet).ConstraintValue(ConstraintOptions.size))
                            ' Units stored as "None" are shown as NAConstant instead of the word
                            ' itself.
                            If PipeConstraints.ConstraintSet(iConstraintSet).ConstraintUnits(ConstraintOptions.size) = "None" Then
                                UnitsStr = NAConstant
                            Else
                                UnitsStr = PipeConstraints.ConstraintSet(iConstraintSet).ConstraintUnits(ConstraintOptions.size)
                            End If

                            ' Get condition string < = > for grid display
                            Select Case PipeConstraints.ConstraintMinMax(AppCondition)
                                ' ConstraintMinMax of the set's condition index picks the symbol:
                                ' -1 gives ">", 1 gives "<", and any other value shows no symbol.
                                Case -1
                                    CondStr = "> "
                                Case 1
                                    CondStr = "< "
                                Case Else
                                    CondStr = ""
                            End Select


                            ' Worked example: set "A", ValueStr "4", units "in" and
                            ' ConstraintMinMax -1 give "A" then "( >  4 in )". This branch adds an
                            ' extra space, so there are two spaces before the value; the other
                            ' three branches give "( > 4 in )".
                            .Cell(CellPropertySettings.flexcpText, 0, iConstraintSet) = ConstraintSetName & vbNewLine & "( " & CondStr & " " & ValueStr & " " & UnitsStr & " )"
                        Else
                            UnitsStr = "Undefined"
                            .Cell(CellPropertySettings.flexcpText, 0, iConstraintSet) = ConstraintSetName & vbNewLine & "( " & UnitsStr & " )"
                        End If
                        CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, iConstraintSet, 0, iConstraintSet)
                    Next iConstraintSet


                End With

            ' Same layout as the pipe branch, but it reads PumpConstraints and labels column 0
            ' "Pumps".
            Case constraintTypeEnum.constraintPumps
                With GRD_DesignReqApplication
                    .RowHeight(0) = 30
                    .Cell(CellPropertySettings.flexcpText, 0, 0) = "Pumps"
                    CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, 0, 0, 0)
                    For iConstraintSet = 1 To .Cols - 1
                        ConstraintSetName = PumpConstraints.ConstraintSet(iConstraintSet).SetName
                        AppCondition = PumpConstraints.ConstraintSet(iConstraintSet).ConstraintIndex(ConstraintOptions.size)

                        If PumpConstraints.ConstraintSet(iConstraintSet).ConstraintValue(ConstraintOptions.size) <> 0 Then
                            ValueStr = CommonStrings.ToSTR(PumpConstraints.ConstraintSet(iConstraintSet).ConstraintValue(ConstraintOptions.size))
                            If PumpConstraints.ConstraintSet(iConstraintSet).ConstraintUnits(ConstraintOptions.size) = "None" Then
                                UnitsStr = NAConstant
                            Else
                                UnitsStr = PumpConstraints.ConstraintSet(iConstraintSet).ConstraintUnits(ConstraintOptions.size)
                            End If

                            ' Get condition string < = > for grid display
                            Select Case PumpConstraints.ConstraintMinMax(AppCondition)
                                Case -1
                                    CondStr = "> "
                                Case 1
                                    CondStr = "< "
                                Case Else
                                    CondStr = ""
                            End Select


                            .Cell(CellPropertySettings.flexcpText, 0, iConstraintSet) = ConstraintSetName & vbNewLine & "( " & CondStr & ValueStr & " " & UnitsStr & " )"
                        Else
                            UnitsStr = "Undefined"
                            .Cell(CellPropertySettings.flexcpText, 0, iConstraintSet) = ConstraintSetName & vbNewLine & "( " & UnitsStr & " )"
                        End If
                        CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, iConstraintSet, 0, iConstraintSet)
                    Next iConstraintSet

                End With

            ' Same layout as the pump branch, reading CVConstraints, with column 0 labelled
            ' "Control Valves".
            Case constraintTypeEnum.constraintCVs
                With GRD_DesignReqApplication
                    .RowHeight(0) = 30
                    .Cell(CellPropertySettings.flexcpText, 0, 0) = "Control Valves"
                    CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, 0, 0, 0)
                    For iConstraintSet = 1 To .Cols - 1
                        ConstraintSetName = CVConstraints.ConstraintSet(iConstraintSet).SetName
                        AppCondition = CVConstraints.ConstraintSet(iConstraintSet).ConstraintIndex(ConstraintOptions.size)

                        If CVConstraints.ConstraintSet(iConstraintSet).ConstraintValue(ConstraintOptions.size) <> 0 Then
                            ValueStr = CommonStrings.ToSTR(CVConstraints.ConstraintSet(iConstraintSet).ConstraintValue(ConstraintOptions.size))
                            If CVConstraints.ConstraintSet(iConstraintSet).ConstraintUnits(ConstraintOptions.size) = "None" Then
                                UnitsStr = NAConstant
                            Else
                                UnitsStr = CVConstraints.ConstraintSet(iConstraintSet).ConstraintUnits(ConstraintOptions.size)
                            End If

                            ' Get condition string < = > for grid display
                            Select Case CVConstraints.ConstraintMinMax(AppCondition)
                                Case -1
                                    CondStr = "> "
                                Case 1
                                    CondStr = "< "
                                Case Else
                                    CondStr = ""
                            End Select


                            .Cell(CellPropertySettings.flexcpText, 0, iConstraintSet) = ConstraintSetName & vbNewLine & "( " & CondStr & ValueStr & " " & UnitsStr & " )"
                        Else
                            UnitsStr = "Undefined"
                            .Cell(CellPropertySettings.flexcpText, 0, iConstraintSet) = ConstraintSetName & vbNewLine & "( " & UnitsStr & " )"
                        End If
                        CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, iConstraintSet, 0, iConstraintSet)
                    Next iConstraintSet
                End With

            ' Junctions have an extra "Junction Type" column at index 1, so set columns begin at 2
            ' and column c shows set c - 1. For example, column 3 shows set 2, while the tag
            ' stored on the header is still the column number.
            Case constraintTypeEnum.constraintJcts
                With GRD_DesignReqApplication
                    .RowHeight(0) = 30
                    .Cell(CellPropertySettings.flexcpText, 0, 0) = "General" & vbNewLine & "Junctions"
                    CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, 0, 0, 0)
                    .Cell(CellPropertySettings.flexcpText, 0, 1) = "Junction" & vbNewLine & "Type"

                    For iConstraintSet = 2 To .Cols - 1
                        ConstraintSetName = JctConstraints.ConstraintSet(iConstraintSet - 1).SetName
                        AppCondition = JctConstraints.ConstraintSet(iConstraintSet - 1).ConstraintIndex(ConstraintOptions.size)

                        If JctConstraints.ConstraintSet(iConstraintSet - 1).ConstraintValue(ConstraintOptions.size) <> 0 Then
                            ValueStr = CommonStrings.ToSTR(JctConstraints.ConstraintSet(iConstraintSet - 1).ConstraintValue(ConstraintOptions.size))
                            If JctConstraints.ConstraintSet(iConstraintSet - 1).ConstraintUnits(ConstraintOptions.size) = "None" Then
                                UnitsStr = NAConstant
                            Else
                                UnitsStr = JctConstraints.ConstraintSet(iConstraintSet - 1).ConstraintUnits(ConstraintOptions.size)
                            End If

                            ' Get condition string < = > for grid display
                            Select Case JctConstraints.ConstraintMinMax(AppCondition)
                                Case -1
                                    CondStr = "> "
                                Case 1
                                    CondStr = "< "
                                Case Else
                                    CondStr = ""
                            End Select


                            .Cell(CellPropertySettings.flexcpText, 0, iConstraintSet) = ConstraintSetName & vbNewLine & "( " & CondStr & ValueStr & " " & UnitsStr & " )"
                        Else
                            UnitsStr = "Undefined"
                            .Cell(CellPropertySettings.flexcpText, 0, iConstraintSet) = ConstraintSetName & vbNewLine & "( " & UnitsStr & " )"
                        End If
                        CommonControls.SetGridCellDataInteger(GRD_DesignReqApplication, iConstraintSet, 0, iConstraintSet)
                    Next iConstraintSet


                End With

        End Select


        ' Colours are reapplied after the header text is set, and the columns are then resized to
        ' fit the new two-line headers.
        SetDRApplicationGridColors()

        GRD_DesignReqApplication.AutoSizeCols(20)


    End Sub


End Class
