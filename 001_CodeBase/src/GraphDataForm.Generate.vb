' Regenerates the current graph from this form's settings, carrying over title and axis edits the
' user made to the old graph, and keeps the option tabs valid and styled as settings change.
' Generate reads each existing graph's axis-title tags and texts into CGraphSetFormat objects
' keyed by GraphFormatIndexes. It rebuilds the graph through ShowGraph, then reapplies those
' objects wherever units and parameters are unchanged. Most control handlers only call ValidateMe,
' so every edit re-checks the form. ConvertPipeList rewrites DataGraphSet.List1 in place from
' delimited pipe entries to short key strings. Option Compare Text makes every "=" and "<>" on
' strings here case-insensitive.
Option Compare Text
Option Explicit On

Imports System.Drawing.Color
Imports System.Windows.Forms.DialogResult
Imports System.Drawing.Printing
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraBars.Docking
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraCharts
Imports DevExpress.XtraTreeList

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Convert Pipe Values to Strings to Dictionary Keys"
    ''' <summary>
    ''' Converts each List1 entry of the form number, separator character 19, then a location, into
    ''' a key: "pi" for INLET, "pe" for OUTLET, otherwise "po", then the number zero-padded to six
    ''' digits. For any other location, "s" and the part after separator character 20 follow the
    ''' number. Example: "12"+Chr(19)+"Inlet" gives "pi000012", and
    ''' "7"+Chr(19)+"Station"+Chr(20)+"3" gives "po000007s3".
    ''' </summary>
    Public Sub ConvertPipeList() ''convert list1 class to strings
        Dim KeyList As New List(Of String)
        ' An empty list is left untouched.
        If Me.DataGraphSet.List1.Count > 0 Then
            ' Only the first entry is tested for the separator. A list whose first entry is
            ' already a key, or lacks the separator, is not converted at all.
            If Me.DataGraphSet.List1(0).Contains(Chr(19)) Then
                For Each oItem As String In Me.DataGraphSet.List1
                    Try
                        Dim entry As String = ""
                        Dim sibling As String = ""
                        Dim Piece() As String
                        Dim SubPiece() As String
                        Dim SubPieceCompare As String
                        ' Piece(0) must be numeric for CInt and Piece(1) must exist. Otherwise the
                        ' Catch drops that entry, and because the list is rebuilt only from
                        ' KeyList, the entry is lost from List1.
                        Piece = oItem.Split(Chr(19))
                        Dim Numerator As Integer = CInt(Piece(0))
                        ' Splitting by character 20 separates the location word from its trailing
                        ' part. Only the non-inlet, non-outlet branch reads SubPiece(1), so only
                        ' that case requires the second part.
                        SubPiece = Piece(1).Split(Chr(20))
                        SubPieceCompare = SubPiece(0).ToString.ToUpper
                        ' Under Option Compare Text this equality is already case-insensitive, so
                        ' "inlet" and "INLET" both match.
                        If SubPieceCompare = "INLET" Then
                            entry = "pi"
                        ElseIf SubPieceCompare = "OUTLET" Then
                            entry = "pe"
                        Else
                            entry = "po"
                            ' When the entry has no character-20 part, SubPiece(1) throws and the
                            ' entry is dropped by the Catch.
                            sibling = "s" & SubPiece(1)
                        End If
                        ' PadLeft fixes the numeric part at six characters, so "pi000012" and
                        ' "pi000120" differ in digits, not in length. Numbers longer than six
                        ' digits are not truncated.
                        KeyList.Add(entry & CInt(Piece(0)).ToString().PadLeft(6, "0"c) & sibling)
                    Catch ex As Exception
                        'Ignore Errors
                    End Try
                Next
                'Clear whatever was in the list
                Me.DataGraphSet.List1.Clear()
                ' The list is cleared before refilling, so after this loop List1 holds only the
                ' keys that converted without error, in their original order.
                For Each sKey As String In KeyList  'Transfer again
                    Me.DataGraphSet.List1.Add(sKey)
                Next
            End If
        End If
    End Sub

#End Region

#Region "General Form Support"
    'UPGRADE_NOTE: Arrow (GlobalMod) menu event was upgraded to btnHelp_Click. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Get_Help(522)
    End Sub

    ''' <summary>
    ''' Fills the combo with the units for the pipe transient output parameter at Index, then
    ''' selects Units if that unit is known. A UnitType of -1 marks a parameter with no units, and
    ''' then the combo is left as it was.
    ''' </summary>
    Public Overloads Sub LoadPipeTransientGraphComboBox(ByRef Combo As CodeBase.AFTComboBox, ByVal Index As Integer, ByVal Units As String)
        'when finished with the property it should be disposed.  This releases memory from the editor that is no longer needed.
        Dim Retval As Boolean
        Try
            ' An Index outside PipeTransOutputParams throws here and lands in the Catch, not in
            ' the caller.
            If COMPDATA.PipeTransOutputParams(Index).UnitType <> -1 Then
                LoadUnitsInCombo(Combo, COMPDATA.PipeTransOutputParams(Index).UnitType)
                ' The selection is only attempted for units that UnitsExist accepts, so an unknown
                ' unit string leaves the combo at whatever LoadUnitsInCombo selected.
                If UnitsExist(Units) Then
                    Retval = Change_ComboBox_ListIndex(Combo, Units, False, False, False)
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception
            ' In EXE_Mode the error is only written to the log. Otherwise it is shown to the user,
            ' and in both cases the method returns normally.
            If EXE_Mode Then
                WriteLog(ex)
            Else
                MsgBoxtoErrorMsg(ex.ToString, Nothing, Nothing)
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Same flow as LoadPipeTransientGraphComboBox, but for junction transient parameters and with
    ''' Change_ComboBox_ListIndex called with its default options.
    ''' </summary>
    Public Overloads Sub LoadJctTransientComboBox(ByRef Combo As CodeBase.AFTComboBox, ByVal Index As Integer, ByVal Units As String)
        'when finished with the property it should be disposed.  This releases memory from the editor that is no longer needed.
        If EXE_Mode Then
            ' Errors are suppressed only in EXE_Mode. In any other mode, a bad Index or a failure
            ' in the unit calls propagates to the caller.
            On Error Resume Next
        End If
        ' Index must be valid for JctTransGraphOutputParams. There is no Try here, so outside
        ' EXE_Mode an out-of-range index throws to the caller.
        Dim prop As COutputParam = COMPDATA.JctTransGraphOutputParams(Index)
        Dim Retval As Boolean
        ' A UnitType of -1 means the parameter has no units, so the combo is left unchanged and
        ' the method exits early.
        If prop.UnitType <> -1 Then
            LoadUnitsInCombo(Combo, prop.UnitType)
            If UnitsExist(Units) Then
                ' The optional arguments are left at their defaults here, unlike the pipe version,
                ' which passes three explicit False values.
                Retval = Change_ComboBox_ListIndex(Combo, Units)
            End If
        Else
            Exit Sub
        End If
        prop = Nothing
    End Sub
#End Region

#Region "Transient Components of System Form"

    'UPGRADE_WARNING: Event chklst_ComponentsSelectedSolutions.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub CHKLST_ComponentsSelectedSolutions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklst_SolutionsComponents.SelectedIndexChanged
        ' Each change to the selected solution components re-runs form validation.
        ValidateMe()
    End Sub
    'UPGRADE_WARNING: Event chklst_PipesGradeline.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub CHKLST_PipesGradeline_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklst_GradelinePipes.SelectedIndexChanged
        ValidateMe()
    End Sub

#End Region

#Region "Pump vs System Events"

    'UPGRADE_WARNING: Event chk_ShowIndividualPumpCurves.CheckStateChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub CHK_ShowIndividualPumpCurves_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk_PvSShowIndividualPumpCurves.CheckedChanged
        'if checked and more than two pumps, show the show merged pump curves check otherwise set to false
        If chk_PvSShowIndividualPumpCurves.Checked And chklst_PvSMultiplePumps.CheckedItems.Count > 2 And CheckPumpCurvesIdentical() = True Then
            ' The composite-curve option is offered only when individual curves are shown, more
            ' than two pumps are checked, and CheckPumpCurvesIdentical returns True. VB's And does
            ' not short-circuit, so CheckPumpCurvesIdentical runs on every change.
            chk_PvSShowCompositePumpCurvesEnabled(True)
        Else
            ' When the conditions fail, the composite option is disabled and also unchecked, so a
            ' composite choice cannot remain active while hidden.
            chk_PvSShowCompositePumpCurvesEnabled(False)
            ' Unchecking raises chk_PvSShowCompositePumpCurves.CheckedChanged when the state
            ' actually changes, which runs ValidateMe a second time.
            chk_PvSShowCompositePumpCurves.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        ' Validation runs after the composite checkbox state is settled, so it sees the final pair
        ' of values.
        ValidateMe()
    End Sub
    'UPGRADE_WARNING: Event chk_ValveStateChangesPumpSystem.CheckStateChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub CHK_ValveStateChangesPumpSystem_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk_PvSValveStateChanges.CheckedChanged
        ValidateMe()
    End Sub

    'UPGRADE_WARNING: Event cmb_Generation.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub cmb_PvSGenerationMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_PvSGenerationMethod.SelectedIndexChanged
        ValidateMe()
    End Sub
    'UPGRADE_WARNING: Event chk_ShowCompositePumpCurves.CheckStateChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub CHK_ShowCompositePumpCurves_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk_PvSShowCompositePumpCurves.CheckedChanged
        ValidateMe()

    End Sub
    'UPGRADE_WARNING: Event chk_CompositeEfficiencyCurve.CheckStateChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub CHK_CompositeEfficiencyCurve_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk_PvSShowCompositeEfficiencyCurve.CheckedChanged
        ValidateMe()
    End Sub
#End Region

#Region "Generate New Graph"

    'UPGRADE_WARNING: Event btnApply.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub btnApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_Apply.Click
        ' Regenerates while keeping the user's formatting from the previous graph wherever units
        ' and parameters still match.
        Generate(True)
    End Sub

    ''' <summary>
    ''' Returns True when ShowGraph produced a graph and False when it did not or an exception
    ''' occurred. The function has no As clause, so the Boolean is returned as Object. With
    ''' KeepFormatting True and an existing graph, edited headers, edited axis titles and scale
    ''' settings are carried to the new graphs.
    ''' </summary>
    Public Function Generate(Optional KeepFormatting As Boolean = True)

        ' Maps each graph's format index to the CGraphSetFormat captured from the old graph, so
        ' each regenerated graph can find its own old settings.
        Dim NewFormatLists As New Hashtable
        ' Cleared so that only load errors from this run are reported.
        GraphParamsLoadError = ""

        'reset the graph collections to track what graphs were graphed after regeneration of the graph
        'for formatting purposes
        FORMGraph.docGraphTiler.GraphsAndChildren.Clear()
        ' The guide's pending auto-show would open it over the graph being made.
        FORMGraph.Tim_GraphGuide.Stop()
        ' The guide is deactivated only when it has been created.
        If FormGraphGuide Is Nothing Then
        Else
            FormGraphGuide.DeactivateGuide()
        End If

        Try

            ' GraphProcessStart is paired with GraphProcessEnd in the Finally block, so the end
            ' call runs even when generation fails or throws.
            FORMMDI.GraphList.GraphProcessStart(False)
            'generate new default format object if none exists
            Dim FormatObject As New CGraphSetFormat
            ' Reserved for collecting the applied formats, with the main graph's format first and
            ' the others as its children.
            Dim FormatObj As CGraphSetFormat
            Dim KeepName As String = ""
            ' With no current graph there is nothing to preserve, so this whole capture is skipped
            ' and KeepFormatting is forced off below.
            If FORMGraph.GraphExists Then
                'set the new format objects locally with the current graph and get the properties set
                FormatObject.SetProperties(FORMGraph)
                ' The name is restored after regeneration, because tab_Paint uses an empty name to
                ' choose its highlight color.
                KeepName = FORMGraph.GraphGraphset.Name

                'get the last graph format properties not for regeneration before any changes
                Dim TempGraphColl As List(Of GraphForm) = FORMGraph.GetGraphs
                ' Graph 0 stores its old settings on FormatObject itself. Graph n stores them on
                ' FormatObject.FormatChildList(n-1), and only when that child exists.
                For FORMCount As Integer = 0 To TempGraphColl.Count - 1
                    'cycle through the graphs to get the previous configuration to see what has
                    'been changed
                    If TempGraphColl(FORMCount).GraphAxisX.Title.Tag Is Nothing And TempGraphColl(FORMCount).GraphAxisY.Title.Tag Is Nothing Then
                        'skip
                    Else
                        If FORMCount = 0 Then
                            'keep the previous axis data for when generating additional graphs
                            FormatObject.PrevGraphType = TempGraphColl(FORMCount).GraphGraphset.GraphType
                            ' Each axis-title Tag holds the generated title, which
                            ' GraphTitleGetUnits and GraphTitleGetParm read for units and
                            ' parameter. These values are compared with the new graph's values
                            ' below to decide whether the old titles still apply.
                            FormatObject.PrevXUnits = TempGraphColl(FORMCount).GraphTitleGetUnits(CType(TempGraphColl(FORMCount).GraphAxisX.Title.Tag, String))
                            FormatObject.PrevYUnits = TempGraphColl(FORMCount).GraphTitleGetUnits(CType(TempGraphColl(FORMCount).GraphAxisY.Title.Tag, String))
                            FormatObject.PrevY2Units = TempGraphColl(FORMCount).GraphTitleGetUnits(CType(TempGraphColl(FORMCount).GraphAxisY2.Title.Tag, String))
                            FormatObject.PrevXParm = TempGraphColl(FORMCount).GraphTitleGetParm(CType(TempGraphColl(FORMCount).GraphAxisX.Title.Tag, String))
                            FormatObject.PrevYParm = TempGraphColl(FORMCount).GraphTitleGetParm(CType(TempGraphColl(FORMCount).GraphAxisY.Title.Tag, String))
                            FormatObject.PrevY2Parm = TempGraphColl(FORMCount).GraphTitleGetParm(CType(TempGraphColl(FORMCount).GraphAxisY2.Title.Tag, String))

                            'check to see what the header is
                            If TempGraphColl(FORMCount).GraphHeader.Tag.ToString <> CType(TempGraphColl(FORMCount).GraphHeader, Title).Text Then
                                ' A Tag that differs from the displayed text means the title was
                                ' edited, so the edited text is kept. Under Option Compare Text a
                                ' change in letter case alone does not count as an edit.
                                FormatObject.KeepHeader = TempGraphColl(FORMCount).GraphHeaderNoTime
                            End If
                            If TempGraphColl(FORMCount).GraphAxisX.Title.Tag.ToString <> CType(TempGraphColl(FORMCount).GraphAxisX.Title, Title).Text Then
                                FormatObject.KeepX = CType(TempGraphColl(FORMCount).GraphAxisX.Title, Title).Text
                            End If
                            If TempGraphColl(FORMCount).GraphAxisY.Title.Tag.ToString <> CType(TempGraphColl(FORMCount).GraphAxisY.Title, Title).Text Then
                                FormatObject.KeepY = CType(TempGraphColl(FORMCount).GraphAxisY.Title, Title).Text
                            End If
                            If TempGraphColl(FORMCount).GraphAxisY2.Title.Tag Is Nothing Then
                                'do nothing
                            Else
                                If TempGraphColl(FORMCount).GraphAxisY2.Title.Tag.ToString <> CType(FORMGraph.GraphAxisY2.Title, Title).Text Then
                                    FormatObject.KeepY2 = CType(TempGraphColl(FORMCount).GraphAxisY2.Title, Title).Text
                                End If
                            End If
                        Else
                            'keep the previous axis data for when generating additional graphs
                            If FORMCount - 1 < FormatObject.FormatChildList.Count Then
                                ' Child graphs have no format object of their own here, so a graph
                                ' beyond FormatChildList.Count has its old settings discarded.
                                FormatObject.FormatChildList(FORMCount - 1).PrevGraphType = TempGraphColl(FORMCount).GraphGraphset.GraphType
                                FormatObject.FormatChildList(FORMCount - 1).PrevXUnits = TempGraphColl(FORMCount).GraphTitleGetUnits(CType(TempGraphColl(FORMCount).GraphAxisX.Title.Tag, String))
                                FormatObject.FormatChildList(FORMCount - 1).PrevYUnits = TempGraphColl(FORMCount).GraphTitleGetUnits(CType(TempGraphColl(FORMCount).GraphAxisY.Title.Tag, String))
                                FormatObject.FormatChildList(FORMCount - 1).PrevY2Units = TempGraphColl(FORMCount).GraphTitleGetUnits(CType(TempGraphColl(FORMCount).GraphAxisY2.Title.Tag, String))
                                FormatObject.FormatChildList(FORMCount - 1).PrevXParm = TempGraphColl(FORMCount).GraphTitleGetParm(CType(TempGraphColl(FORMCount).GraphAxisX.Title.Tag, String))
                                FormatObject.FormatChildList(FORMCount - 1).PrevYParm = TempGraphColl(FORMCount).GraphTitleGetParm(CType(TempGraphColl(FORMCount).GraphAxisY.Title.Tag, String))
                                FormatObject.FormatChildList(FORMCount - 1).PrevY2Parm = TempGraphColl(FORMCount).GraphTitleGetParm(CType(TempGraphColl(FORMCount).GraphAxisY2.Title.Tag, String))

                                'check to see what the header is
                                If TempGraphColl(FORMCount).GraphHeader.Tag.ToString <> CType(TempGraphColl(FORMCount).GraphHeader, Title).Text Then
                                    FormatObject.FormatChildList(FORMCount - 1).KeepHeader = TempGraphColl(FORMCount).GraphHeaderNoTime
                                End If
                                If TempGraphColl(FORMCount).GraphAxisX.Title.Tag.ToString <> CType(TempGraphColl(FORMCount).GraphAxisX.Title, Title).Text Then
                                    FormatObject.FormatChildList(FORMCount - 1).KeepX = CType(TempGraphColl(FORMCount).GraphAxisX.Title, Title).Text
                                End If
                                If TempGraphColl(FORMCount).GraphAxisY.Title.Tag.ToString <> CType(TempGraphColl(FORMCount).GraphAxisY.Title, Title).Text Then
                                    FormatObject.FormatChildList(FORMCount - 1).KeepY = CType(TempGraphColl(FORMCount).GraphAxisY.Title, Title).Text
                                End If
                                If TempGraphColl(FORMCount).GraphAxisY2.Title.Tag Is Nothing Then
                                    'do nothing
                                Else
                                    If TempGraphColl(FORMCount).GraphAxisY2.Title.Tag.ToString <> CType(TempGraphColl(FORMCount).GraphAxisY2.Title, Title).Text Then
                                        FormatObject.FormatChildList(FORMCount - 1).KeepY2 = CType(TempGraphColl(FORMCount).GraphAxisY2.Title, Title).Text
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next

                ' A graph with no recorded format indexes gets key -1, so the main format can
                ' still be stored and found in NewFormatLists.
                If FORMGraph.GraphFormatIndexes.Count = 0 Then
                    FORMGraph.GraphFormatIndexes.Add(-1)
                End If
                ' Example: indexes {-1, 4, 7} give -1 to FormatObject, 4 to child 0 and 7 to child
                ' 1. A repeated index makes Hashtable.Add throw, and the Catch skips that entry.
                ' After the loop the main entry's child list is emptied, because each child is
                ' already stored under its own key.
                For FORMIndexCount As Integer = 0 To FORMGraph.GraphFormatIndexes.Count - 1
                    Try
                        If FORMIndexCount = 0 Then
                            'keep the last formatobject
                            NewFormatLists.Add(FORMGraph.GraphFormatIndexes(FORMIndexCount), FormatObject)
                        ElseIf FormatObject.FormatChildList.Count > FORMIndexCount - 1 Then
                            'keep going add the last children
                            NewFormatLists.Add(FORMGraph.GraphFormatIndexes(FORMIndexCount), FormatObject.FormatChildList(FORMIndexCount - 1))
                        End If
                    Catch ex As Exception
                        'keep going
                    End Try
                Next
                'reset the set to one to avoid repeats since they all should be identical
                CType(NewFormatLists(FORMGraph.GraphFormatIndexes(0)), CGraphSetFormat).FormatChildList.Clear()
            Else
                ' No old graph means no old formatting, so the reapply step below is skipped.
                KeepFormatting = False
            End If

            ' Generated is set before ShowGraph, so code run during the rebuild sees the graph as
            ' generated.
            FORMGraph.Generated = True
            ' ShowGraph does the actual rebuild. On False, none of the formatting or naming below
            ' runs, and only the Finally block executes.
            If ShowGraph("") Then
                ' Lets pending window messages for the new graph be processed before its
                ' properties are read back.
                Application.DoEvents()
                'need to reapply the old formatting if present
                If KeepFormatting Then
                    ' Captures the regenerated graph's own format first, then the old settings are
                    ' applied on top of it.
                    FORMGraph.GraphGraphset.Format.SetProperties(FORMGraph)
                    'set the indexes
                    For FORMIndex As Integer = 0 To FORMGraph.GraphFormatIndexes.Count - 1
                        ' Restores the format indexes in the same order used to build
                        ' NewFormatLists. FormatChildList must have an entry for every index after
                        ' the first, or this throws to the outer Catch.
                        If FORMIndex = 0 Then
                            'set the main graph
                            FORMGraph.GraphGraphset.Format.GraphFormatIndex = FORMGraph.GraphFormatIndexes(FORMIndex)

                        Else
                            'set the children
                            FORMGraph.GraphGraphset.Format.FormatChildList(FORMIndex - 1).GraphFormatIndex = FORMGraph.GraphFormatIndexes(FORMIndex)
                        End If
                    Next

                    ' Graph 0 is the main graph, and its graph type decides whether anything old
                    ' is reapplied.
                    Dim TempGraphColl As List(Of GraphForm) = FORMGraph.GetGraphs
                    Dim DirtySet As Boolean
                    DirtySet = False
                    ' A different graph type means the old titles and scales do not fit the new
                    ' graph.
                    If FormatObject.PrevGraphType <> TempGraphColl(0).GraphGraphset.GraphType Then
                        DirtySet = True
                    End If

                    ' On a type change only graph 0 is reset to a blank format, and no old
                    ' settings are applied to any graph.
                    If DirtySet Then
                        Try
                            ' A failure in the reset is ignored, and generation still completes.
                            TempGraphColl(0).GraphReset(GraphForm.GraphAreaEnum.Graph)
                            TempGraphColl(0).GraphGraphset.Format = New CGraphSetFormat
                        Catch ex As Exception
                            'no error keep going
                        End Try
                    Else
                        'compare to see if units have changed if they have changed, don't use.  Use the Autoset values
                        'cycle through the graphs to set the new format properties
                        Dim tcolColumns As CGraphSetFormat
                        ' Each graph looks up its old format by its format index. Graph 0 uses its
                        ' own index, and graph n uses the index of child n-1 of graph 0.
                        For FORMCount As Integer = 0 To TempGraphColl.Count - 1
                            'cycle through the graphs to get the previous configuration to see what has
                            'been changed
                            If TempGraphColl(FORMCount).GraphAxisX.Title.Tag Is Nothing And TempGraphColl(FORMCount).GraphAxisY.Title.Tag Is Nothing Then
                                'skip
                            Else
                                ' Graphs whose X and Y title tags are both Nothing are skipped,
                                ' matching the skip used when the old settings were captured.
                                If FORMCount = 0 Then
                                    'use the main system
                                    If NewFormatLists.Contains(TempGraphColl(FORMCount).GraphGraphset.Format.GraphFormatIndex) Then
                                        ' The same object stored in NewFormatLists is updated, so
                                        ' its Prev values from capture and its New values from
                                        ' here sit side by side.
                                        tcolColumns = CType(NewFormatLists(TempGraphColl(FORMCount).GraphGraphset.Format.GraphFormatIndex), CGraphSetFormat)
                                    Else
                                        ' No old format for this index gives an empty format, and
                                        ' the old-versus-new comparisons below then decide what is
                                        ' kept.
                                        tcolColumns = New CGraphSetFormat
                                    End If
                                Else
                                    'use the main system children
                                    If NewFormatLists.Contains(TempGraphColl(0).GraphGraphset.Format.FormatChildList(FORMCount - 1).GraphFormatIndex) Then
                                        tcolColumns = CType(NewFormatLists(TempGraphColl(0).GraphGraphset.Format.FormatChildList(FORMCount - 1).GraphFormatIndex), CGraphSetFormat)
                                    Else
                                        tcolColumns = New CGraphSetFormat
                                    End If
                                End If
                                'keep the new axis settings for when generating additional graphs
                                tcolColumns.NewXUnits = TempGraphColl(FORMCount).GraphTitleGetUnits(CType(TempGraphColl(FORMCount).GraphAxisX.Title.Tag, String))
                                ' New units and parameters are read from the regenerated titles in
                                ' the same way the Prev values were read from the old ones.
                                tcolColumns.NewYUnits = TempGraphColl(FORMCount).GraphTitleGetUnits(CType(TempGraphColl(FORMCount).GraphAxisY.Title.Tag, String))
                                tcolColumns.NewY2Units = TempGraphColl(FORMCount).GraphTitleGetUnits(CType(TempGraphColl(FORMCount).GraphAxisY2.Title.Tag, String))
                                tcolColumns.NewXParm = TempGraphColl(FORMCount).GraphTitleGetParm(CType(TempGraphColl(FORMCount).GraphAxisX.Title.Tag, String))
                                tcolColumns.NewYParm = TempGraphColl(FORMCount).GraphTitleGetParm(CType(TempGraphColl(FORMCount).GraphAxisY.Title.Tag, String))
                                tcolColumns.NewY2Parm = TempGraphColl(FORMCount).GraphTitleGetParm(CType(TempGraphColl(FORMCount).GraphAxisY2.Title.Tag, String))

                                ''check for a change in the units. if there was we need to readjust the other graph settings
                                If tcolColumns.NewXUnits <> tcolColumns.PrevXUnits Or tcolColumns.NewXParm <> tcolColumns.PrevXParm Then
                                    ' A change in X units or parameter makes the old X title and
                                    ' header wrong, so both are dropped and X returns to auto
                                    ' scale. Example: old X tag with one flow unit and new with
                                    ' another makes KeepX "" and AutoScaleX True.
                                    tcolColumns.KeepX = ""
                                    tcolColumns.KeepHeader = ""
                                    tcolColumns.AutoScaleX = True
                                End If
                                ' Same rule for Y: any change in Y units or parameter clears the
                                ' kept Y title and header and turns Y auto scale back on.
                                If tcolColumns.NewYUnits <> tcolColumns.PrevYUnits Or tcolColumns.NewYParm <> tcolColumns.PrevYParm Then
                                    tcolColumns.KeepY = ""
                                    tcolColumns.KeepHeader = ""
                                    tcolColumns.AutoScaleY = True
                                End If
                                ' A Y2 change clears only the Y2 title and scale. The header is
                                ' kept, unlike the X and Y cases.
                                If tcolColumns.NewY2Units <> tcolColumns.PrevY2Units Or tcolColumns.NewY2Parm <> tcolColumns.PrevY2Parm Then
                                    tcolColumns.KeepY2 = ""
                                    tcolColumns.AutoScaleY2 = True
                                End If
                                'now apply the changes to the graph
                                tcolColumns.ApplyProperties(TempGraphColl(FORMCount), False)
                                ' Marks the graph as having changed formatting, which makes
                                ' tab_Paint use GraphHighlightcolorEdit instead of the default
                                ' highlight.
                                TempGraphColl(FORMCount).GraphGraphset.OriginalFormat = ""
                                TempGraphColl(FORMCount).GraphGraphset.ChangedFormat = True

                                ' An empty KeepHeader means the generated header stays.
                                If tcolColumns.KeepHeader = "" Then 'Do nothing
                                Else
                                    ' Text from the first line break onward is kept after the
                                    ' user's header. Example: KeepHeader "My Title" and current
                                    ' header "Results" & vbCrLf & "Time 5 s" give "My Title" &
                                    ' vbCrLf & "Time 5 s".
                                    If CType(TempGraphColl(FORMCount).GraphHeader, Title).Text.Contains(vbCrLf) Then
                                        'Keep the time if its there
                                        CType(TempGraphColl(FORMCount).GraphHeader, Title).Text = tcolColumns.KeepHeader & CType(TempGraphColl(FORMCount).GraphHeader, Title).Text.Substring(CType(TempGraphColl(FORMCount).GraphHeader, Title).Text.IndexOf(vbCrLf))
                                    Else
                                        ' A single-line header is replaced outright by the kept
                                        ' text.
                                        CType(TempGraphColl(FORMCount).GraphHeader, Title).Text = tcolColumns.KeepHeader
                                    End If
                                End If
                                If tcolColumns.KeepX = "" Then 'Do nothing
                                Else
                                    CType(TempGraphColl(FORMCount).GraphAxisX.Title, Title).Text = tcolColumns.KeepX
                                End If
                                If tcolColumns.KeepY = "" Then 'Do nothing
                                Else
                                    CType(TempGraphColl(FORMCount).GraphAxisY.Title, Title).Text = tcolColumns.KeepY
                                End If
                                If tcolColumns.KeepY2 = "" Then 'Do nothing
                                Else
                                    CType(TempGraphColl(FORMCount).GraphAxisY2.Title, Title).Text = tcolColumns.KeepY2
                                End If
                                If FORMCount = 0 OrElse FormatObj Is Nothing Then
                                    FormatObj = tcolColumns
                                Else
                                    FormatObj.FormatChildList.Add(tcolColumns)
                                End If
                            End If
                        Next
                    End If
                End If
                ' Restores the normal cursor before the dialog closes or the graph is shown.
                Cursor = System.Windows.Forms.Cursors.Default
                ' When shown as a dialog, the form closes with an OK result. When shown modeless,
                ' it stays open.
                If Modal Then
                    Me.Close()
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                End If
                'now check the KeepName
                FORMGraph.GraphGraphset.Name = KeepName
                ' GraphPropertiesChanged is called after the name is restored, so the notification
                ' carries the kept name.
                FORMGraph.GraphPropertiesChanged(FORMGraph.GraphGraphset)

                'check to see if the last graph is stacked and format the stacked graphs
                Dim TempGraphColl2 As List(Of GraphForm) = FORMGraph.GetGraphs
                ' Only the last graph in GetGraphs is asked to format its stacked graphs. At least
                ' one graph must exist here.
                TempGraphColl2(TempGraphColl2.Count - 1).FormatStackedGraphs()
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any failure is shown as the full exception text, and the function reports False.
            MsgBox(ex.ToString)
            Return False
        Finally
            ' Always ends the graph process started above, whether generation succeeded, failed or
            ' threw.
            FORMMDI.GraphList.GraphProcessEnd(False, True)
            ' When the main graph keeps a fixed Y scale, the junction series are reset and the
            ' stacked graphs re-zoomed, because auto scaling will not adjust them. This also runs
            ' after a failed generation.
            If FORMGraph.GraphGraphset.Format.AutoScaleY = False Then
                'reset the junction series
                FORMGraph.ResetJunctionSeries()
                'rezoom the graphs
                FORMGraph.ZoomStackedGraphs()
            End If
        End Try
    End Function
#End Region

    'UPGRADE_WARNING: Control event tab_Forces.MouseMove was upgraded to tab_Forces_MouseMove which has additional behavior.
    Private Sub tab_Forces_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tab_PvS.MouseMove
    End Sub

    ''' <summary>
    ''' One Paint handler for every option tab. Each tab's direct Panel children are recolored to
    ''' match the form's mode and graph state.
    ''' </summary>
    Private Sub tab_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _
                            tab_PFA.Paint, tab_SlurrySystem.Paint, tab_Profile.Paint, tab_SystemCurve.Paint, _
                            tab_PvS.Paint, tab_XTS.Paint, tab_Solutions.Paint, tab_Gradeline.Paint, _
                            tab_TransientJct.Paint, tab_TransientPipe.Paint, tab_Forces.Paint
        ' Does nothing in the designer, so design-time colors are left alone.
        If Me.DesignMode Then Exit Sub
        Dim tabCur As Control = DirectCast(sender, Control)
        Dim itemCur As Control
        Dim colorToUse As System.Drawing.Color
        ' As a dialog, the tab is painted in the system control color with no highlight.
        If Modal Then
            ' Clears the clip area to the system control color before the child panels draw.
            e.Graphics.FillRectangle(System.Drawing.SystemBrushes.Control, e.Graphics.ClipBounds)
            For Each itemCur In tabCur.Controls
                If TypeOf itemCur Is Panel Then
                    ' Panels already in the target color are skipped. Setting BackColor again
                    ' would invalidate the panel on every paint.
                    If itemCur.BackColor.Equals(System.Drawing.SystemColors.Control) Then Continue For
                    itemCur.BackColor = System.Drawing.SystemColors.Control
                End If
            Next
        Else
            ' The color shows the graph's state: an unnamed graph uses GraphHighlightcolorEditNew,
            ' a graph with changed formatting uses GraphHighlightcolorEdit, and any other graph
            ' uses GraphHighlightcolor.
            If FORMGraph.GraphGraphset.Name = "" Then
                colorToUse = GraphHighlightcolorEditNew
            ElseIf FORMGraph.GraphGraphset.ChangedFormat Then
                colorToUse = GraphHighlightcolorEdit
            Else
                colorToUse = GraphHighlightcolor
            End If
            For Each itemCur In tabCur.Controls
                If TypeOf itemCur Is Panel Then
                    If itemCur.BackColor.Equals(colorToUse) Then Continue For
                    itemCur.BackColor = colorToUse
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' One handler for the size changes of every option panel.
    ''' </summary>
    Private Sub tab_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnl_PVS.SizeChanged,
                                                                              pnl_SystemCurve.SizeChanged,
                                                                              pnl_Profile.SizeChanged,
                                                                              pnl_Gradeline.SizeChanged,
                                                                              pnl_Solutions.SizeChanged,
                                                                              pnl_XTS.SizeChanged,
                                                                              pnl_Slurry.SizeChanged,
                                                                              pnl_TransientPipe.SizeChanged,
                                                                              pnl_TransientJunction.SizeChanged,
                                                                              pnl_ForcesAll.SizeChanged
        ' ResizeMe is skipped in the designer.
        If Me.DesignMode Then Exit Sub
        ' Layout is redone only when both the form and the resized panel are visible, so size
        ' changes on hidden tabs cause no work.
        If Me.Visible Then
            If CType(sender, Control).Visible Then
                ResizeMe()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resizing the form always re-lays out the controls, with no visibility checks.
    ''' </summary>
    Private Sub GraphDataForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeMe()
    End Sub


    Private Sub txt_PvSFlowEnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_PvSFlowEnd.TextChanged
        ValidateMe()
        ' The composite pump text shows the end flow with the units label that sits beside the
        ' start flow, and it is updated on every keystroke after validation.
        tvw_PVSMultiPump.SetCompositeText(txt_PvSFlowEnd.Text + " " + lbl_PvSFlowStartUnits.Text)
    End Sub

    Private Sub txt_PvSFlowStart_TextChanged(sender As Object, e As EventArgs) Handles txt_PvSFlowStart.TextChanged
        ValidateMe()
    End Sub

    Private Sub cmb_PvSDataPoints_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_PvSDataPoints.SelectedIndexChanged
        ValidateMe()

    End Sub

    Private Sub chk_ProfileSteadyState_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ProfileSteadyState.CheckedChanged
        ValidateMe()
    End Sub

    Private Sub chk_ProfileDesignAlerts_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ProfileDesignAlerts.CheckedChanged
        'UPGRADE_ISSUE: Form method GraphOptionForm.Activate was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="1EFB6596-857C-41AB-9B5A-E6D9CE119444"'
        ValidateMe()
    End Sub

    Private Sub chk_ProfileShowJct_CheckedChanged(sender As Object, e As EventArgs)
        'UPGRADE_ISSUE: Form method GraphOptionForm.Activate was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="1EFB6596-857C-41AB-9B5A-E6D9CE119444"'
        ValidateMe()
    End Sub

    Private Sub cmb_GradelineMaxMin_SelectedIndexChanged(sender As Object, e As EventArgs)
        'UPGRADE_ISSUE: Form method GraphOptionForm.Activate was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="1EFB6596-857C-41AB-9B5A-E6D9CE119444"'
        ValidateMe()
    End Sub
    Private Sub chk_GradelineDesignAlerts_CheckedChanged(sender As Object, e As EventArgs) Handles chk_GradelineDesignAlerts.CheckedChanged
        'UPGRADE_ISSUE: Form method GraphOptionForm.Activate was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="1EFB6596-857C-41AB-9B5A-E6D9CE119444"'
        ValidateMe()
    End Sub
    Private Sub chk_GradelineShowJct_CheckedChanged(sender As Object, e As EventArgs)
        'UPGRADE_ISSUE: Form method GraphOptionForm.Activate was not upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="1EFB6596-857C-41AB-9B5A-E6D9CE119444"'
        ValidateMe()
    End Sub


    'UPGRADE_WARNING: Event LST_JunctionsSystemCurve.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub LST_JunctionsSystemCurve_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only sets the form-level DirtySet flag and does not validate. Generate declares its own
        ' local DirtySet, which hides this one inside that function.
        DirtySet = True
    End Sub
    Private Sub cmb_SystemSearchMethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_SystemSearchMethod.SelectedIndexChanged
        ValidateMe()
    End Sub

    Private Sub txt_SystemFlowStart_TextChanged(sender As Object, e As EventArgs) Handles txt_SystemFlowStart.TextChanged
        ValidateMe()
    End Sub

    Private Sub txt_SystemFlowEnd_TextChanged(sender As Object, e As EventArgs) Handles txt_SystemFlowEnd.TextChanged
        ValidateMe()
    End Sub

    Private Sub cmb_SystemJunctions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_SystemJunctions.SelectedIndexChanged
        ValidateMe()
    End Sub

    Private Sub chk_SystemValveStateChanges_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SystemValveStateChanges.CheckedChanged
        ValidateMe()
    End Sub

    Private Sub cmb_SystemDataPoints_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_SystemDataPoints.SelectedIndexChanged
        ValidateMe()
    End Sub

    Private Sub cmb_SolutionsParameter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_SolutionsParameter.SelectedIndexChanged
        ' The list boxes are refilled for the newly selected parameter before validation, so
        ' ValidateMe checks the new contents.
        Load_ListBoxes()
        ValidateMe()
    End Sub
End Class
