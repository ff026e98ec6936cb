' Edits a list of graphs in a two-level tree list: each top row is one graph's primary Y
' parameter, and its one optional child row is the secondary Y parameter. Each row also holds Max,
' Min, Steady-State and Design-Alert flags and a displayed and an internal unit. Parameters and
' units come from the two tables of ParametersAndUnits, which ParametersAdd and UnitsAdd fill; the
' code looks up a parameter code to get its unit type, then a (display name, unit type) pair to
' get an internal unit. Cell, editor and toolbar events pass edits through CheckUnits,
' GetCorrectUnits and CheckLengthUnits to keep the unit columns consistent, and most of them end
' in RaiseChangedEvent, which refreshes the toolbar through SetCommands and raises Changed.
' Callers read the result with GetGraphs, GetGraphsForDisplay or AddParametersToGraphInstruction,
' restore it with SetGraphs and check it with ValidateMe; flags in hidden columns are read as
' False.
Option Explicit On
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.ViewInfo
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Data

''' <summary>
''' Each top row may have child rows, but every reader and writer here uses only Nodes(0), so a row
''' carries at most one secondary parameter as far as this code is concerned.
''' </summary>
Friend Class GraphDataMultiGraph_Form

    ''' <summary>
    ''' Raised only through RaiseChangedEvent, after the toolbar state has been recomputed, so
    ''' handlers see buttons that already match the current focus and rows.
    ''' </summary>
    Friend Event Changed()
    ''' <summary>
    ''' Parameter code given to every new row made by Load, btAdd and the add menu items.
    ''' </summary>
    Public Property RENVEVIADefaultParameter As Integer

    ''' <summary>
    ''' Exposes the parameter column so outside code can read or format the parameter cell of the
    ''' rows.
    ''' </summary>
    Friend ReadOnly Property AFTclParm As DevExpress.XtraTreeList.Columns.TreeListColumn
        Get
            Return clParameter
        End Get
    End Property
    ''' <summary>
    ''' When True, ValidateMe accepts a ticked row only if at least one visible flag column is also
    ''' ticked on it.
    ''' </summary>
    Public Property RENVEVIANeedsChecks As Boolean


    ''' <summary>
    ''' Row background colours, picked by the graph's top-level index modulo 4; a child row uses its
    ''' parent's colour, so both axes of one graph share a colour.
    ''' </summary>
    Private nodeBKColors As Color() = {Color.White,
                                   Color.FromArgb(255, 255, 192),
                                   Color.FromArgb(255, 224, 192),
                                   Color.FromArgb(255, 192, 192)}

#Region "   Properties  "

    Private mRENVEVIAShowMaximum As Boolean
    ''' <summary>
    ''' The setter shows or hides the Max column at once. The getter returns only the stored value,
    ''' so a column hidden by another route still reports its last assigned setting.
    ''' </summary>
    Public Property RENVEVIAShowMaximum As Boolean
        Get
            Return mRENVEVIAShowMaximum
        End Get
        Set(ByVal value As Boolean)
            mRENVEVIAShowMaximum = value
            clMax.Visible = value
        End Set
    End Property
    Private mRENVEVIAShowMinimum As Boolean
    Public Property RENVEVIAShowMinimum() As Boolean
        Get
            Return mRENVEVIAShowMinimum
        End Get
        Set(ByVal value As Boolean)
            mRENVEVIAShowMinimum = value
            clMin.Visible = value
        End Set
    End Property
    Private mRENVEVIAShowSteadyState As Boolean
    Public Property RENVEVIAShowSteadyState() As Boolean
        Get
            Return mRENVEVIAShowSteadyState
        End Get
        Set(ByVal value As Boolean)
            mRENVEVIAShowSteadyState = value
            clSS.Visible = value
        End Set
    End Property
    Private mRENVEVIAShowDesignAlerts As Boolean
    ''' <summary>
    ''' At ComplexityLevel 100 or higher the value passed in is ignored and the Design Alerts column
    ''' is always hidden, so readers always treat that flag as False.
    ''' </summary>
    Public Property RENVEVIAShowDesignAlerts() As Boolean
        Get
            Return mRENVEVIAShowDesignAlerts
        End Get
        Set(ByVal value As Boolean)
            If ComplexityLevel >= 100 Then
                mRENVEVIAShowDesignAlerts = False
                clDA.Visible = False
            Else
                mRENVEVIAShowDesignAlerts = value
                clDA.Visible = value
            End If
        End Set
    End Property
#End Region
#Region "   Public Methods  "
    ''' <summary>
    ''' Does nothing in the designer. Otherwise it runs SetCommands first, so toolbar and menu
    ''' states are current before listeners of Changed run.
    ''' </summary>
    Public Sub RaiseChangedEvent()
        If DesignMode Then Exit Sub
        Me.SetCommands()
        RaiseEvent Changed()
    End Sub

    ''' <summary>
    ''' Walks the top rows in display order and adds one parameter info to Instruction for each
    ''' ticked row. A ticked child is attached to its parent's info as a linked parameter and is not
    ''' added on its own, and a ticked child under an unticked parent is skipped.
    ''' </summary>
    Friend Function AddParametersToGraphInstruction(ByRef Instruction As RENVEVIAGraphFunctions.RENVEVIAGraphInstruction_Standard, XUnits As String, XUnitFamily As Integer)
        Dim nd As TreeListNode, Param As RENVEVIAGraphFunctions.RENVEVIAGraphParameterInfo

        For i = 0 To tvw_Params.Nodes.Count - 1
            nd = tvw_Params.Nodes(i)
            If nd.Checked Then
                'Build the Parameter Info Objects
                Param = BuildParamInfoFromParamNode(nd, XUnits, XUnitFamily)

                'Do we have a linked parameter?
                If nd.Nodes.Count = 1 Then 'Add it.
                    ' Only the first child is read; a child is added only while it is ticked.
                    If nd.Nodes(0).Checked Then Param.LinkedParameters.Add(BuildParamInfoFromParamNode(nd.Nodes(0), XUnits, XUnitFamily))
                End If

                Instruction.Parameters.Add(Param)
            End If
        Next
    End Function


    ''' <summary>
    ''' Builds one parameter info from a row, with parameter code, shown name, X units and Y units
    ''' with their unit families, plus format index and flag settings.
    ''' </summary>
    Private Function BuildParamInfoFromParamNode(ByVal ParamNode As TreeListNode, XUnits As String, XUnitFamily As Integer) As RENVEVIAGraphFunctions.RENVEVIAGraphParameterInfo
        Dim ParamName As String, ParamCode As Integer, ParmUnitsI As String, ParmUnitFamily As Integer
        Dim Param As RENVEVIAGraphFunctions.RENVEVIAGraphParameterInfo
        ParamName = ParamNode.GetDisplayText(clParameter)
        ParamCode = ParamNode.GetValue(clParameter)
        ParmUnitsI = ParamNode.GetValue(clUnitsI)
        Dim IsMax As Boolean, IsMin As Boolean, IsSS As Boolean, IsDA As Boolean

        ' When no internal unit was stored, the displayed unit is looked up among all unit
        ' families, custom units included, and converted to the unit used for calculation. If no
        ' family holds it, ParmUnitsI stays empty.
        If ParmUnitsI = "" Then
            Dim dispUnits As String = ParamNode.GetValue(clUnitsDisp)
            Dim index As Integer = GetUnitFamilyIndexFromCustomUnitName(dispUnits)
            If index >= 0 Then
                ParmUnitsI = GetRENVEVIAInternalUnit(index, dispUnits)
            End If
        End If

        ' The family index is found from the internal unit, so it refers to the unit used for
        ' calculation and not to the shown one.
        ParmUnitFamily = GetUnitFamilyIndexFromUnitName(ParmUnitsI)

        Param = New RENVEVIAGraphFunctions.RENVEVIAGraphParameterInfo(ParamName, ParamCode, XUnits, XUnitFamily, ParmUnitsI, ParmUnitFamily)
        Param.FormatIndex = ParamNode.GetValue(clFormatIndex)

        ' IIf evaluates both branches, so the cell is read even for a hidden column, but a hidden
        ' column always yields False.
        IsMax = IIf(clMax.Visible, ParamNode.GetValue(clMax), False)
        IsMin = IIf(clMin.Visible, ParamNode.GetValue(clMin), False)
        IsSS = IIf(clSS.Visible, ParamNode.GetValue(clSS), False)
        ' In a steady analysis the steady-state flag is forced on whatever the column shows or
        ' holds.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then IsSS = True
        IsDA = IIf(clDA.Visible, ParamNode.GetValue(clDA), False)
        Param.UpdateParameterSettings(IsDA, IsMax, IsMin, IsSS)
        Return Param
    End Function

    ''' <summary>
    ''' Same fields as GetGraphs, but it takes only ticked rows and walks from the bottom row up.
    ''' Number 1 is therefore the lowest ticked row, and the list comes out in the same bottom-up
    ''' order that SetGraphs uses to fill FORMGraph.GraphFormatIndexes.
    ''' </summary>
    Friend Function GetGraphsForDisplay() As List(Of GraphMultiParms)
        Dim nd As TreeListNode
        Dim Y1 As Integer
        Dim Y2 As Integer
        Dim Y1Show As Boolean
        Dim Y2Show As Boolean
        Dim I As Integer = 1
        Dim Parms As New List(Of GraphMultiParms)
        Dim Parm As GraphMultiParms
        ' Bottom-up walk; for example with rows A, B, C all ticked the list is C(1), B(2), A(3).
        For ndIndex = tvw_Params.Nodes.Count - 1 To 0 Step -1
            nd = tvw_Params.Nodes(ndIndex)
            If nd.Checked Then
                Parm = New GraphMultiParms
                Parm.Number = I
                Parm.Y1 = nd.GetValue(clParameter)
                Parm.Y1Units = nd.GetValue(clUnitsI)
                Parm.Y1UnitsDisplay = nd.GetValue(clUnitsDisp)
                Parm.Y1Maximum = IIf(clMax.Visible, nd.GetValue(clMax), False)
                Parm.Y1Minimum = IIf(clMin.Visible, nd.GetValue(clMin), False)
                Parm.Y1SteadyState = IIf(clSS.Visible, nd.GetValue(clSS), False)
                Parm.Y1DesignAlerts = IIf(clDA.Visible, nd.GetValue(clDA), False)
                Parm.FormatIndex = nd.GetValue(clFormatIndex)
                ' Y2 fields are written only when the row has a child. An unticked child gives Y2
                ' = -1 with empty units and no flags; a row without a child leaves the Y2 fields
                ' as the new object holds them.
                If nd.Nodes.Count = 1 Then
                    If nd.Nodes(0).Checked Then
                        Parm.Y2 = nd.Nodes(0).GetValue(clParameter)
                        Parm.Y2Units = nd.Nodes(0).GetValue(clUnitsI)
                        Parm.Y2UnitsDisplay = nd.Nodes(0).GetValue(clUnitsDisp)
                        Parm.Y2Maximum = IIf(clMax.Visible, nd.Nodes(0).GetValue(clMax), False)
                        Parm.Y2Minimum = IIf(clMin.Visible, nd.Nodes(0).GetValue(clMin), False)
                        Parm.Y2SteadyState = IIf(clSS.Visible, nd.Nodes(0).GetValue(clSS), False)
                        Parm.Y2DesignAlerts = IIf(clDA.Visible, nd.Nodes(0).GetValue(clDA), False)
                    Else
                        Parm.Y2 = -1
                        Parm.Y2Units = ""
                        Parm.Y2UnitsDisplay = ""
                        Parm.Y2Maximum = False
                        Parm.Y2Minimum = False
                        Parm.Y2SteadyState = False
                        Parm.Y2DesignAlerts = False
                    End If
                End If
                Parms.Add(Parm)
                I = I + 1
            End If
        Next

        Return Parms
    End Function

    ''' <summary>
    ''' Returns the graphs top to bottom, numbered from 1. With includeUnchecked the unticked rows
    ''' are included too, and Y1Show and Y2Show carry the tick states so SetGraphs can restore them.
    ''' </summary>
    Friend Function GetGraphs(Optional includeUnchecked As Boolean = False) As List(Of GraphMultiParms)
        Dim nd As TreeListNode
        Dim I As Integer = 1
        Dim Parms As New List(Of GraphMultiParms)
        Dim Parm As GraphMultiParms
        For Each nd In tvw_Params.Nodes

            ' The second term is true only for an unticked row when includeUnchecked is set, so
            ' the test equals "ticked or includeUnchecked".
            If nd.Checked Or ((Not nd.Checked) And includeUnchecked) Then

                Parm = New GraphMultiParms
                Parm.Number = I
                Parm.Y1 = nd.GetValue(clParameter)
                Parm.Y1Units = nd.GetValue(clUnitsI)
                Parm.Y1UnitsDisplay = nd.GetValue(clUnitsDisp)
                Parm.Y1Maximum = IIf(clMax.Visible, nd.GetValue(clMax), False)
                Parm.Y1Minimum = IIf(clMin.Visible, nd.GetValue(clMin), False)
                Parm.Y1SteadyState = IIf(clSS.Visible, nd.GetValue(clSS), False)
                Parm.Y1DesignAlerts = IIf(clDA.Visible, nd.GetValue(clDA), False)
                Parm.FormatIndex = nd.GetValue(clFormatIndex)
                Parm.Y1Show = nd.Checked

                If nd.Nodes.Count = 1 Then
                    If nd.Nodes(0).Checked Or ((Not nd.Nodes(0).Checked) And includeUnchecked) Then
                        Parm.Y2 = nd.Nodes(0).GetValue(clParameter)
                        Parm.Y2Units = nd.Nodes(0).GetValue(clUnitsI)
                        Parm.Y2UnitsDisplay = nd.Nodes(0).GetValue(clUnitsDisp)
                        Parm.Y2Maximum = IIf(clMax.Visible, nd.Nodes(0).GetValue(clMax), False)
                        Parm.Y2Minimum = IIf(clMin.Visible, nd.Nodes(0).GetValue(clMin), False)
                        Parm.Y2SteadyState = IIf(clSS.Visible, nd.Nodes(0).GetValue(clSS), False)
                        Parm.Y2DesignAlerts = IIf(clDA.Visible, nd.Nodes(0).GetValue(clDA), False)
                        Parm.Y2Show = nd.Nodes(0).Checked
                    Else
                        Parm.Y2 = -1
                        Parm.Y2Units = ""
                        Parm.Y2UnitsDisplay = ""
                        Parm.Y2Maximum = False
                        Parm.Y2Minimum = False
                        Parm.Y2SteadyState = False
                        Parm.Y2DesignAlerts = False
                    End If
                End If
                Parms.Add(Parm)
                I = I + 1
            End If
        Next

        Return Parms
    End Function

    ''' <summary>
    ''' Rebuilds the tree from Parms: it clears all rows and adds one top row per item, with a child
    ''' when Y2 is above -1, which marks "no secondary parameter". Display units are recomputed from
    ''' the stored internal units, so Parms is changed in place.
    ''' </summary>
    Friend Function SetGraphs(Parms As List(Of GraphMultiParms))
        Dim Parm As GraphMultiParms, nd As DevExpress.XtraTreeList.Nodes.TreeListNode, ndY2 As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' Clearing first means the result holds only the given graphs, with nothing left from
        ' Load's default row or earlier edits.
        tvw_Params.Nodes.Clear()

        For Each Parm In Parms
            ' TreeAddY1 fills the row with defaults; the TreeNodeSetData call below overwrites
            ' them with the stored values.
            nd = TreeAddY1(Parm.Y1)
            ' The shown unit is derived from the internal unit through its family, so a custom
            ' display unit the user chose comes back instead of the internal name.
            Parm.Y1UnitsDisplay = GetCustomDisplayUnit(GetUnitFamilyIndexFromUnitName(Parm.Y1Units), Parm.Y1Units)
            If Parm.Y2 > -1 Then
                ndY2 = TreeAddY2(nd, Parm.Y2)
                Parm.Y2UnitsDisplay = GetCustomDisplayUnit(GetUnitFamilyIndexFromUnitName(Parm.Y2Units), Parm.Y2Units)
                TreeNodeSetData(ndY2, 2, Parm.Y2Show, Parm.Y2, Parm.Y2UnitsDisplay, Parm.Y2Maximum, Parm.Y2Minimum, Parm.Y2SteadyState, Parm.Y2DesignAlerts, Parm.Y2Units)
                GetCorrectUnits(ndY2)
                nd.ExpandAll()
            End If

            ' The parent's data is written after the child is added. Each TreeNodeSetData call
            ' takes a fresh value from Graph.FormatIndexGetNext, so Parm.FormatIndex is not what
            ' the row ends up with.
            TreeNodeSetData(nd, 1, Parm.Y1Show, Parm.Y1, Parm.Y1UnitsDisplay, Parm.Y1Maximum, Parm.Y1Minimum, Parm.Y1SteadyState, Parm.Y1DesignAlerts, Parm.Y1Units)
            GetCorrectUnits(nd)
        Next


        ' Brings units into line for the focused row pair when both parameters share unit type 0.
        CheckLengthUnits()
        Dim I As Integer
        ' FORMGraph.GraphFormatIndexes is rebuilt bottom-up so its order matches
        ' GetGraphsForDisplay; for example rows A, B, C give the format indexes of C, B, A.
        FORMGraph.GraphFormatIndexes.Clear()
        For I = tvw_Params.Nodes.Count - 1 To 0 Step -1
            nd = tvw_Params.Nodes(I)
            FORMGraph.GraphFormatIndexes.Add(nd.GetValue(clFormatIndex))
        Next

    End Function
#End Region

#Region "Validation and checking"

    ''' <summary>
    ''' Returns False when any row has no parameter text, or when no ticked item passes the flag
    ''' rule. In the second case the error icon shows a message; unticking a top row also unticks
    ''' its child as a side effect.
    ''' </summary>
    Public Function ValidateMe() As Boolean
        Dim breaker As Boolean = False
        Dim AllErrors As Boolean = False

        ' Clears earlier errors and places the error icon at the tree's top-left corner, pulled 20
        ' px inward, before any new error is set.
        ErrorProvider1.Clear()
        ErrorProvider1.SetIconAlignment(tvw_Params, ErrorIconAlignment.TopLeft)
        ErrorProvider1.SetIconPadding(tvw_Params, -20)
        tvw_Params.ClearColumnErrors()

        For Each nd As TreeListNode In tvw_Params.Nodes

            ' Checked on top rows only, and it ends validation at the first such row, before any
            ' flag check runs.
            If nd.GetDisplayText(clParameter) = "" Then
                ErrorProvider1.SetError(tvw_Params, "A parameter was not selected or the parameter for a graph list item does not exist in this scenario.")
                Return False
            End If


            ' Check for at least one graph item checked.
            If nd.Checked Then 'check this item
                ' With RENVEVIANeedsChecks, a ticked row passes only if one of the visible
                ' Mx/Mn/SS/DA boxes is ticked; hidden columns don't count. The first failing row
                ' leaves the loop with breaker False, which raises the error below.
                If RENVEVIANeedsChecks Then
                    breaker = False
                    If clMax.Visible Then
                        If nd.GetValue(clMax) Then breaker = True
                    End If
                    If clMin.Visible Then
                        If nd.GetValue(clMin) Then breaker = True
                    End If
                    If clSS.Visible Then
                        If nd.GetValue(clSS) Then breaker = True
                    End If
                    If clDA.Visible Then
                        If nd.GetValue(clDA) Then breaker = True
                    End If
                Else
                    breaker = True
                End If
                If breaker Then

                Else
                    Exit For
                End If
            Else
                ' An unticked graph cannot keep a ticked secondary axis, so the child is unticked
                ' here and is then skipped by the child check below.
                If nd.Nodes.Count > 0 Then
                    nd.Nodes(0).Checked = False
                End If
            End If


            ' check any child item
            If nd.Nodes.Count > 0 Then
                If nd.Nodes(0).Checked Then 'check this item
                    If RENVEVIANeedsChecks Then
                        breaker = False
                        If clMax.Visible Then
                            If nd.Nodes(0).GetValue(clMax) Then breaker = True
                        End If
                        If clMin.Visible Then
                            If nd.Nodes(0).GetValue(clMin) Then breaker = True
                        End If
                        If clSS.Visible Then
                            If nd.Nodes(0).GetValue(clSS) Then breaker = True
                        End If
                        If clDA.Visible Then
                            If nd.Nodes(0).GetValue(clDA) Then breaker = True
                        End If
                    Else
                        breaker = True
                    End If
                    If breaker Then

                    Else
                        Exit For
                    End If
                Else
                    If nd.Nodes.Count > 0 Then
                        nd.Nodes(0).Checked = False
                    End If
                End If
            End If

        Next

        ' breaker is False after the loop when the tree is empty, when no row or child was ticked,
        ' or when the loop left early on a failing item. For example, a single ticked row with all
        ' visible flags off fails under RENVEVIANeedsChecks.
        If breaker Then
        Else
            Dim ErrorText As String
            If RENVEVIANeedsChecks Then
                ErrorText = "Select at least one graph to show." & vbCrLf & "Make sure one of the ""Max/Min/Steady-State/Design Alert"" checkboxes is selected"
            Else
                ErrorText = "Select at least one graph to show."
            End If
            ErrorProvider1.SetError(tvw_Params, ErrorText)
            AllErrors = True
        End If

        Return Not AllErrors
    End Function

#End Region
#Region "  Tree Routines "
    Private Sub tvw_Click(sender As Object, e As EventArgs) Handles tvw_Params.Click
        ResizeTree()
        RaiseChangedEvent()
    End Sub

    ''' <summary>
    ''' Sizes the tree to fit its visible rows with no scroll bar, then sizes the control to tree
    ''' plus command panel. Without a parent it does nothing, and the parent's layout is suspended
    ''' so the two height changes cause one layout pass.
    ''' </summary>
    Public Sub ResizeTree()
        If Me.Parent Is Nothing Then
            Exit Sub
        End If
        Me.Parent.SuspendLayout()
        Dim buffer As Integer = 0

        ' Puts the visible columns back into their fixed order: parameter, units, Max, Min, SS,
        ' DA.
        If clParameter.Visible Then clParameter.VisibleIndex = 0
        If clUnitsDisp.Visible Then clUnitsDisp.VisibleIndex = 1
        If clMax.Visible Then clMax.VisibleIndex = 2
        If clMin.Visible Then clMin.VisibleIndex = 3
        If clSS.Visible Then clSS.VisibleIndex = 4
        If clDA.Visible Then clDA.VisibleIndex = 5

        Dim h As Integer = 0
        ' Rows not yet measured by the view count as 18 px. For example, three measured 18 px rows
        ' plus a 20 px column panel and no band panel give h = 74 and a tree height of 76.
        For i = 0 To tvw_Params.VisibleNodesCount - 1
            Dim nd = tvw_Params.GetNodeByVisibleIndex(i)
            Dim rowinfo = tvw_Params.ViewInfo.RowsInfo(nd)

            If rowinfo Is Nothing Then
                h = h + 18
            Else
                h = h + rowinfo.Bounds.Height
            End If
        Next

        h = h + tvw_Params.ViewInfo.ViewRects.BandPanel.Height + tvw_Params.ViewInfo.ViewRects.ColumnPanel.Height + buffer
        ' Heights are set only when they differ. Layout calls this method, so a second Layout pass
        ' finds equal heights and changes nothing.
        If tvw_Params.Height <> h + 2 Then tvw_Params.Height = h + 2
        If Me.Height <> tvw_Params.Height + pnlCommands.Height Then Me.Height = tvw_Params.Height + pnlCommands.Height

        Me.Parent.ResumeLayout()
    End Sub

    Friend Sub tvw_Layout(sender As Object, e As LayoutEventArgs) Handles tvw_Params.Layout
        If DesignMode Then Exit Sub
        ResizeTree()
    End Sub

    ''' <summary>
    ''' Appends a top row ticked with Max and Min on and the given parameter. The whole tree's
    ''' displayed units are then rechecked and the new row's internal unit is set; through
    ''' TreeNodeSetData it also raises Changed.
    ''' </summary>
    Public Function TreeAddY1(DefaultParameter As Integer) As TreeListNode
        Dim ind As Integer = tvw_Params.Nodes.Count
        Dim nd = tvw_Params.Nodes.Add("G" & tvw_Params.Nodes.Count - 1 & "- Y1")
        TreeNodeSetData(nd, 1, True, DefaultParameter, "", True, True, False, False, "")
        CheckUnits()
        GetCorrectUnits(nd)

        Return nd
    End Function

    ''' <summary>
    ''' Adds a child under ParentNode that starts ticked with parameter -1 and Max and Min on.
    ''' mAdd_Click sets the real parameter right after with a second TreeNodeSetData call.
    ''' </summary>
    Public Function TreeAddY2(ParentNode As TreeListNode, DefaultParameter As Integer) As TreeListNode
        Dim nd = ParentNode.Nodes.Add("G" & tvw_Params.Nodes.Count - 1 & "- Y1")
        TreeNodeSetData(nd, 2, True, -1, "", True, True, False, False, "")
        CheckUnits()
        GetCorrectUnits(nd)

        Return nd
    End Function

    ''' <summary>
    ''' Writes all cells of one row, sets its tick state and raises Changed. YAxis 1 or 2 becomes
    ''' state image 0 or 1, though NodeCellStyle later replaces that index when the row is drawn.
    ''' </summary>
    Public Sub TreeNodeSetData(node As TreeListNode, YAxis As Integer, Show As Boolean, Parameter As Integer, UnitsDisp As String, Max As Boolean, Min As Boolean, SS As Boolean, DA As Boolean, UnitsI As String)
        node.SetValue(clYAxis, Parameter)
        node.StateImageIndex = YAxis - 1
        node.SetValue(clParameter, Parameter)
        node.SetValue(clUnitsDisp, UnitsDisp)
        node.SetValue(clMax, Max)
        node.SetValue(clMin, Min)
        node.SetValue(clSS, SS)
        node.SetValue(clDA, DA)
        node.SetValue(clUnitsI, UnitsI)
        If Not DesignMode Then
            ' Outside the designer each call takes a new format index from Graph, so calling this
            ' twice on one row, as SetGraphs does, moves the row on to a later index.
            node.SetValue(clFormatIndex, Graph.FormatIndexGetNext)
        End If
        node.Checked = Show
        ' Every row write ends here, so adding or restoring many rows runs SetCommands once per
        ' row.
        RaiseChangedEvent()
    End Sub

    ''' <summary>
    ''' Copies Y1 values into the row and Y2 values into its first child, if any. Tick state and
    ''' format index are left unchanged, and any exception is swallowed, so a failed write leaves
    ''' the row partly updated.
    ''' </summary>
    Friend Sub TreeNodeSetData(node As TreeListNode, parms As GraphMultiParms)
        Try
            node.SetValue(clParameter, parms.Y1)
            node.SetValue(clUnitsDisp, parms.Y1UnitsDisplay)
            node.SetValue(clMax, parms.Y1Maximum)
            node.SetValue(clMin, parms.Y1Minimum)
            node.SetValue(clSS, parms.Y1SteadyState)
            node.SetValue(clDA, parms.Y1DesignAlerts)
            node.SetValue(clUnitsI, parms.Y1Units)
            If node.Nodes.Count > 0 Then
                node.Nodes(0).SetValue(clParameter, parms.Y2)
                node.Nodes(0).SetValue(clUnitsDisp, parms.Y2UnitsDisplay)
                node.Nodes(0).SetValue(clMax, parms.Y2Maximum)
                node.Nodes(0).SetValue(clMin, parms.Y2Minimum)
                node.Nodes(0).SetValue(clSS, parms.Y2SteadyState)
                node.Nodes(0).SetValue(clDA, parms.Y2DesignAlerts)
                node.Nodes(0).SetValue(clUnitsI, parms.Y2Units)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Supplies tooltips. Over a flag cell it names the action, with no tooltip for other columns.
    ''' Over a row indicator it shows the graph number and axis, plus a double-click hint when the
    ''' indicator's Tag offers one.
    ''' </summary>
    Friend Sub toolTipController1_GetActiveObjectInfo(ByVal sender As Object, ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController1.GetActiveObjectInfo
        If TypeOf e.SelectedControl Is TreeList Then

            Dim _control As TreeList = CType(e.SelectedControl, TreeList)
            Dim hi As TreeListHitInfo = _control.CalcHitInfo(e.ControlMousePosition)
            If hi.HitInfoType = HitInfoType.Cell Then
                Dim co As Object = New TreeListCellToolTipInfo(hi.Node, hi.Column, Nothing)
                Dim info As String = ""
                ' Select Case on column names; any other column leaves e.Info unset, so no tooltip
                ' appears.
                Select Case hi.Column.Name
                    Case Is = clMax.Name
                        info = "Plot Maximum"
                    Case Is = clMin.Name
                        info = "Plot Minimum"
                    Case Is = clSS.Name
                        info = "Plot Steady State"
                    Case Is = clDA.Name
                        info = "Plot Design Alerts"
                    Case Else
                        Return
                End Select
                e.Info = New DevExpress.Utils.ToolTipControlInfo(co, info)
            End If
            If hi.HitInfoType = HitInfoType.Indicator Then
                Dim co As Object = New TreeListCellToolTipInfo(hi.Node, hi.Column, Nothing)
                Dim info As String

                ' A child shows its parent's number, so both axes of a graph report the same
                ' "Graph n"; numbers are 1-based top-level indexes.
                If hi.Node.Level = 1 Then
                    info = "Graph " & _control.GetNodeIndex(hi.Node.ParentNode) + 1
                Else
                    info = "Graph " & _control.GetNodeIndex(hi.Node) + 1
                End If

                ' Tag is set only in CustomDrawNodeIndicator, so a row not yet drawn gets no
                ' indicator tooltip.
                If hi.Node.Tag Is Nothing Then
                    Exit Sub
                End If

                If hi.Node.Level = 0 Then
                    If hi.Node.Tag.ToString = "Make Secondary" Then
                        e.Info = New DevExpress.Utils.ToolTipControlInfo(co, info & " - Primary Y-Axis Parameter (Left Y1)" & vbNewLine & "Double-click to make Secondary")
                    Else
                        e.Info = New DevExpress.Utils.ToolTipControlInfo(co, info & " - Primary Y-Axis Parameter (Left Y1)")
                    End If
                Else
                    If hi.Node.Tag.ToString = "Make Primary" Then
                        e.Info = New DevExpress.Utils.ToolTipControlInfo(co, info & " - Secondary Y-Axis Parameter (Right Y2)" & vbNewLine & "Double-click to make Primary")
                    Else
                        e.Info = New DevExpress.Utils.ToolTipControlInfo(co, info & " - Secondary Y-Axis Parameter (Right Y2)")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the parameter drop-down to the parameter table sorted by its first column, replaces
    ''' the designer rows with one default graph, then fixes column order and visibility.
    ''' </summary>
    Friend Sub GraphDatMultiGraph_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFonts(Me)
        cmbParameters.DataSource = ParametersAndUnits.Tables(0)
        cmbParameters.Columns(0).AllowSort = DevExpress.Utils.DefaultBoolean.True
        cmbParameters.Columns(0).SortOrder = ColumnSortOrder.Ascending


        ' Drops the rows created in the designer and starts with one graph for
        ' RENVEVIADefaultParameter.
        tvw_Params.Nodes.Clear()
        TreeAddY1(Me.RENVEVIADefaultParameter)

        btAdd.Image = My.Resources.renvevia16_plusgreensmall
        btnDelete.Image = My.Resources.renvevia16_Delete


        ' Order is set for all six columns first; the Show properties are then applied again so
        ' columns they turn off end up hidden.
        clParameter.VisibleIndex = 0
        clUnitsDisp.VisibleIndex = 1
        clMax.VisibleIndex = 2
        clMin.VisibleIndex = 3
        clSS.VisibleIndex = 4
        clDA.VisibleIndex = 5

        clMax.Visible = RENVEVIAShowMaximum
        clMin.Visible = RENVEVIAShowMinimum
        clSS.Visible = RENVEVIAShowSteadyState
        clDA.Visible = RENVEVIAShowDesignAlerts
    End Sub

    ''' <summary>
    ''' Removes the focused row, or a focused child from its parent. Any exception, such as having
    ''' no focused row, is swallowed and nothing is removed.
    ''' </summary>
    Friend Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try
            Dim nd = tvw_Params.FocusedNode
            ' FocusedNode is Nothing when no row is focused; nd.Focused then throws and the catch
            ' below ends the click.
            If nd.Focused Then
                If nd.Level = 1 Then
                    nd.ParentNode.Nodes.Remove(nd)
                Else
                    tvw_Params.Nodes.Remove(nd)
                End If
                ResizeTree()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
    End Sub

    Private Sub ToolStrip1_Paint(sender As Object, e As PaintEventArgs) Handles ToolStrip1.Paint
    End Sub

#End Region
#Region "  Parameters / Units setup Routines "

    ''' <summary>
    ''' Empties only the parameter table; the unit table keeps its rows.
    ''' </summary>
    Public Sub ParametersClear()
        ParametersAndUnits.Tables(0).Rows.Clear()
    End Sub

    ''' <summary>
    ''' Adds one parameter row as (name, code, unit type). Other methods call Rows.Find with a
    ''' parameter code, so the table's primary key is expected to be that code.
    ''' </summary>
    Public Sub ParametersAdd(Name As String, Value As Integer, UnitType As Integer)
        Dim r As DataRow
        r = ParametersAndUnits.Tables(0).NewRow
        r(0) = Name
        r(1) = Value
        r(2) = UnitType
        ParametersAndUnits.Tables(0).Rows.Add(r)
    End Sub

    Public Sub UnitsClear()
        ParametersAndUnits.Tables(1).Rows.Clear()
    End Sub

    ''' <summary>
    ''' Adds a unit row to the second table. Name may hold "display~internal"; column 0 stores the
    ''' display part, column 4 the internal part, and column 3 a "UnitType-Value" key.
    ''' </summary>
    Public Sub UnitsAdd(Name As String, Value As Integer, UnitType As Integer)
        Dim bits() As String = Name.Split("~"c)
        Dim r As DataRow

        ' Any name that does not split into exactly two parts is used whole for both. For example
        ' "a~b" stores a and b, while "m/s" or "a~b~c" store the whole string twice.
        If bits.Length <> 2 Then
            ReDim bits(2)
            bits(0) = Name
            bits(1) = Name
        End If

        r = ParametersAndUnits.Tables(1).NewRow
        r(0) = bits(0)
        r(1) = Value
        r(2) = UnitType
        ' For example UnitType 3 and Value 7 give "3-7".
        r(3) = UnitType & "-" & Value
        r(4) = bits(1)

        ' Contains takes the (display name, unit type) pair, so a second add with the same pair is
        ' dropped and the first row's internal unit and value stay in place.
        If ParametersAndUnits.Tables(1).Rows.Contains(New Object() {r(0), r(2)}) Then
            ' Just resetting the default units for another analysis type
        Else
            'Values are unique by NAME and UNITTYPE
            ParametersAndUnits.Tables(1).Rows.Add(r)
        End If
    End Sub

    ''' <summary>
    ''' When the unit drop-down opens, the focused row's parameter code is looked up, and each unit
    ''' of its unit type is added to the editor items by display name. A parameter missing from the
    ''' table throws, and the catch leaves the list unchanged.
    ''' </summary>
    Private Sub tvw_ShownEditor(sender As Object, e As EventArgs) Handles tvw_Params.ShownEditor
        ' This event was installed to add the list of units to the drop list
        Dim nd As TreeList = CType(sender, TreeList)
        Try
            If nd.ActiveEditor.Properties.Name = cmbUnits.Name Then
                Dim ComboEdit As DevExpress.XtraEditors.ComboBoxEdit = CType(nd.ActiveEditor, DevExpress.XtraEditors.ComboBoxEdit)
                Dim NewParIndex As Integer
                Dim FilteredUnitView As DataView
                NewParIndex = ParametersAndUnits.Tables(0).Rows.Find(nd.FocusedNode.GetValue(clParameter))(2)
                ' The filter uses the column named UnitType, so only units of the parameter's own
                ' family are offered.
                FilteredUnitView = New DataView(ParametersAndUnits.Tables(1), " UnitType = " & NewParIndex, "", DataViewRowState.CurrentRows)
                For Each dr As DataRowView In FilteredUnitView
                    ComboEdit.Properties.Items.Add(dr(0))
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tvw_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles tvw_Params.CellValueChanging

    End Sub

    Private PrevUnitType As Integer

    ''' <summary>
    ''' Runs after a cell edit is committed. When the parameter changes, it finds the new unit type,
    ''' shows that type's preferred display unit, recomputes the internal unit and syncs units with
    ''' the linked row. Other columns only commit the editor. Changed is always raised at the end.
    ''' </summary>
    Private Sub tvw_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles tvw_Params.CellValueChanged
        Dim newtype As Integer

        Try
            If e.Column.Name = clParameter.Name Then

                ' -1 (no parameter), an empty table or a code not in the table all give unit type
                ' 0.
                If e.Value = -1 Then
                    newtype = 0
                Else
                    If ParametersAndUnits.Tables(0).Rows.Count = 0 Then
                        newtype = 0
                    Else
                        If ParametersAndUnits.Tables(0).Rows.Find(e.Value) Is Nothing Then
                            newtype = 0
                        Else
                            If ParametersAndUnits.Tables(0).Rows.Find(e.Value)(2) Is Nothing Then
                                newtype = 0
                            Else
                                ' If the stored text is not an integer, TryParse sets newtype to
                                ' 0.
                                Integer.TryParse(ParametersAndUnits.Tables(0).Rows.Find(e.Value)(2), newtype)
                            End If
                        End If
                    End If
                End If

                ' Only a negative unit type stored in the table reaches this branch; the unit cell
                ' is then cleared.
                If newtype < 0 Then
                    e.Node.SetValue(clUnitsDisp, "")
                Else
                    e.Node.SetValue(clUnitsDisp, GetCustomDisplayUnit(newtype, ComponentData.ParameterData.PreferredUnits(newtype)))
                End If

                PrevUnitType = newtype
                GetCorrectUnits(e.Node)
                CheckLengthUnits()
            End If

            ' Commits any open editor so the following cell reads see the new value.
            tvw_Params.PostEditor()

            ' Profile-only rules: for the named parameters the flags are forced to the values they
            ' allow, such as steady state only. The EditValueChanging handlers below block later
            ' ticks for the same parameters.
            If Me.Name.ToUpper = "TVW_PROFILEPARAMETERS" Then
                'Fix 4013
                If e.Node.GetDisplayText(clParameter) = "Elevation" Then
                    e.Node.SetValue(clMax, False)
                    e.Node.SetValue(clMin, False)
                    e.Node.SetValue(clSS, True)
                    e.Node.SetValue(clDA, False)
                End If

                If e.Node.GetDisplayText(clParameter) = "Mass Fluid at Station" Or e.Node.GetDisplayText(clParameter) = "Mass Fluid Pipe Total" Then
                    e.Node.SetValue(clMax, False)
                    e.Node.SetValue(clMin, False)
                    e.Node.SetValue(clSS, True)
                    e.Node.SetValue(clDA, False)
                End If

                If e.Node.GetDisplayText(clParameter) = "Vapor Volume" Or e.Node.GetDisplayText(clParameter) = "Vapor Volume Percent" Then
                    e.Node.SetValue(clMin, False)
                End If

                If e.Node.GetDisplayText(clParameter) = "Friction Factor Slurry" Then
                    e.Node.SetValue(clMax, False)
                    e.Node.SetValue(clMin, False)
                    e.Node.SetValue(clSS, True)
                    e.Node.SetValue(clDA, False)
                End If

                If e.Column.Name = clMax.Name Or e.Column.Name = clMin.Name Or e.Column.Name = clSS.Name Or e.Column.Name = clDA.Name Then
                End If
            End If

        Catch ex As Exception

        End Try
        ' Outside the try block, so Changed is raised even when the code above threw.
        RaiseChangedEvent()
    End Sub

    ''' <summary>
    ''' Shared by the Max, Min and DA check editors. On the profile form it cancels ticking those
    ''' flags for the named parameters by forcing the new value to False; the two vapour parameters
    ''' block only the Min column.
    ''' </summary>
    Private Sub chk_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles chkMax.EditValueChanging, chkMin.EditValueChanging, chkDA.EditValueChanging
        Dim activeNode As TreeListNode = tvw_Params.FocusedNode
        If Me.Name.ToUpper = "TVW_PROFILEPARAMETERS" Then
            If activeNode.GetDisplayText(clParameter) = "Elevation" Then e.NewValue = False
            If activeNode.GetDisplayText(clParameter) = "Mass Fluid at Station" Or activeNode.GetDisplayText(clParameter) = "Mass Fluid Pipe Total" Then e.NewValue = False
            If activeNode.GetDisplayText(clParameter) = "Vapor Volume" Or activeNode.GetDisplayText(clParameter) = "Vapor Volume Percent" Then
                If tvw_Params.FocusedColumn Is clMin Then e.NewValue = False
            End If
            If activeNode.GetDisplayText(clParameter) = "Friction Factor Slurry" Then e.NewValue = False
        End If
    End Sub

    ''' <summary>
    ''' Steady-state rule on the profile form: Elevation always stays ticked, and the two mass
    ''' parameters can never be ticked here.
    ''' </summary>
    Private Sub chkSS_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles chkSS.EditValueChanging
        Dim activeNode As TreeListNode = tvw_Params.FocusedNode
        If Me.Name.ToUpper = "TVW_PROFILEPARAMETERS" Then
            If activeNode.GetDisplayText(clParameter) = "Elevation" Then e.NewValue = True
            If activeNode.GetDisplayText(clParameter) = "Mass Fluid at Station" Or activeNode.GetDisplayText(clParameter) = "Mass Fluid Pipe Total" Then e.NewValue = False
        End If
    End Sub

    ''' <summary>
    ''' Walks every top row and its first child and replaces any displayed unit that is not listed
    ''' for the parameter's unit type. It uses the preferred display unit for that type, or an empty
    ''' cell when the parameter is 0 or missing. A failure on one row blanks that row's unit, and
    ''' the loop goes on.
    ''' </summary>
    Public Sub CheckUnits()
        'Checks all the units to see if the units is OK for the parameter selected.
        Dim parmNo As Integer
        Dim UnitType As Integer


        If DesignMode Then Exit Sub
        Dim UntText As String
        Dim Dr As DataRow

        Try
            For Each nd As TreeListNode In tvw_Params.Nodes
                Try
                    Try
                        parmNo = nd.GetValue(clParameter)
                        If ParametersAndUnits.Tables(0).Rows.Count = 0 Then
                            UnitType = 0
                        Else
                            Dim DR1 As DataRow
                            DR1 = ParametersAndUnits.Tables(0).Rows.Find(parmNo)
                            If DR1 Is Nothing Then
                                nd.SetValue(clUnitsDisp, "")
                                ' A parameter not in the table gets unit type -1, so the check
                                ' below always blanks its unit.
                                UnitType = -1
                            Else
                                UnitType = ParametersAndUnits.Tables(0).Rows.Find(parmNo)(2)
                            End If
                        End If

                        If nd.GetValue(clUnitsDisp) Is Nothing Then
                            UntText = ""
                        Else
                            UntText = nd.GetValue(clUnitsDisp).ToString
                        End If
                        ' The unit table is keyed by (display name, unit type). For example a row
                        ' showing "psi" for a parameter whose unit type has no "psi" entry gets
                        ' that type's preferred unit instead.
                        Dr = ParametersAndUnits.Tables(1).Rows.Find(New Object() {UntText, UnitType})

                        If Dr Is Nothing Then
                            If UnitType < 0 Or parmNo = 0 Then
                                nd.SetValue(clUnitsDisp, "")
                            Else
                                nd.SetValue(clUnitsDisp, GetCustomDisplayUnit(UnitType, ComponentData.ParameterData.PreferredUnits(UnitType)))
                            End If
                        End If
                    Catch ex As Exception
                        ' Any error for this row, such as a non-numeric cell value, leaves its
                        ' displayed unit blank.
                        nd.SetValue(clUnitsDisp, "")
                    End Try

                    ' Same steps for the child, so both axes are checked with their own
                    ' parameter's unit type.
                    If nd.Nodes.Count > 0 Then 'Do the same with a subnode
                        Try
                            parmNo = nd.Nodes(0).GetValue(clParameter)
                            If ParametersAndUnits.Tables(0).Rows.Count = 0 Then
                                UnitType = 0
                            Else
                                Dim DR1 As DataRow
                                DR1 = ParametersAndUnits.Tables(0).Rows.Find(parmNo)
                                If DR1 Is Nothing Then
                                    nd.Nodes(0).SetValue(clUnitsDisp, "")
                                    UnitType = -1
                                Else
                                    UnitType = ParametersAndUnits.Tables(0).Rows.Find(parmNo)(2)
                                End If
                            End If
                            If nd.Nodes(0).GetValue(clUnitsDisp) Is Nothing Then
                                UntText = ""
                            Else
                                UntText = nd.Nodes(0).GetValue(clUnitsDisp).ToString
                            End If
                            Dr = ParametersAndUnits.Tables(1).Rows.Find(New Object() {UntText, UnitType})
                            If Dr Is Nothing Then
                                If UnitType < 0 Or parmNo = 0 Then
                                    nd.Nodes(0).SetValue(clUnitsDisp, "")
                                Else
                                    nd.Nodes(0).SetValue(clUnitsDisp, GetCustomDisplayUnit(UnitType, ComponentData.ParameterData.PreferredUnits(UnitType)))
                                End If
                            End If
                        Catch ex As Exception
                            nd.Nodes(0).SetValue(clUnitsDisp, "")
                        End Try
                    End If
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception
            ' Reached only if the row loop itself throws; it stops in an attached debugger.
            Debugger.Break()
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Commits the parameter choice at once so CellValueChanged runs without the user leaving the
    ''' cell.
    ''' </summary>
    Private Sub cmb_ProfileParameterTree_EditValueChanged(sender As Object, e As EventArgs) Handles cmbParameters.EditValueChanged
        tvw_Params.PostEditor()
    End Sub

    ''' <summary>
    ''' A primary row may not be set to -1 (no parameter); the edit is cancelled with a 3-second
    ''' tooltip. Child rows accept -1, which readers treat as "no secondary parameter".
    ''' </summary>
    Private Sub cmbParameters_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles cmbParameters.EditValueChanging
        ' Show an error message if a least one Y1 parameter is not selected.
        If tvw_Params.FocusedNode.Level = 0 Then
            If e.NewValue = -1 Then
                ToolTip1.Show("Parameter is required for the Primary Y-Axis.", Me, 0, 0, 3000)
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub tvw_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles tvw_Params.Validating

    End Sub

    ''' <summary>
    ''' Focus moves change which toolbar commands apply, so each of these events raises Changed,
    ''' which recomputes them.
    ''' </summary>
    Private Sub tvw_FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs) Handles tvw_Params.FocusedNodeChanged
        RaiseChangedEvent()
    End Sub

    Private Sub tvw_FocusedColumnChanged(sender As Object, e As FocusedColumnChangedEventArgs) Handles tvw_Params.FocusedColumnChanged
        RaiseChangedEvent()
    End Sub

    Private Sub tvw_Validated(sender As Object, e As EventArgs) Handles tvw_Params.Validated
        RaiseChangedEvent()
    End Sub

    ''' <summary>
    ''' Colours each cell by its graph's top-level index and sets the row's state image. Top rows
    ''' get index 0 to 3 and children 4 to 7, so a child's image is offset by the colour count.
    ''' Errors are swallowed, leaving default styling.
    ''' </summary>
    Private Sub tvw_NodeCellStyle(sender As Object, e As GetCustomNodeCellStyleEventArgs) Handles tvw_Params.NodeCellStyle
        Dim nd As TreeListNode, ind As Integer
        Try
            nd = e.Node
            ' A child is coloured by its parent's index, so both rows of a graph match.
            If nd.Level = 1 Then
                nd = nd.ParentNode
                ind = nodeBKColors.Count
            Else
            End If

            Dim nodeIndex As Integer = tvw_Params.GetNodeIndex(nd)
            ind += nodeIndex Mod nodeBKColors.Count

            ' For example, the graph at top-level index 5 uses colour 5 Mod 4 = 1, and its child
            ' gets state image 4 + 1 = 5.
            e.Appearance.BackColor = nodeBKColors(tvw_Params.GetNodeIndex(nd) Mod nodeBKColors.Count)
            e.Node.StateImageIndex = ind
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Recomputes toolbar and menu states from the focused row. All ToolStripButtons are disabled
    ''' first and then enabled one by one, so any state not named below stays off. Delete is on with
    ''' more than one top row, or whenever a child is focused.
    ''' </summary>
    Public Sub SetCommands()

        ' At ComplexityLevel 100 or higher the move, delete and axis buttons are hidden and no
        ' other state is touched.
        If ComplexityLevel >= 100 Then
            btAdd.Visible = False
            btnDelete.Visible = False
            btnDown.Visible = False
            btnPrimarySecondary.Visible = False
            btnUp.Visible = False
            Exit Sub
        End If

        Dim item As ToolStripItem
        For Each item In ToolStrip1.Items
            If TypeOf item Is ToolStripButton Then
                item.Enabled = False
            End If
        Next

        btAdd.Enabled = True
        If tvw_Params.Nodes.Count > 1 Then btnDelete.Enabled = True
        Dim nd As TreeListNode
        Dim ind As Integer
        nd = tvw_Params.FocusedNode
        If nd Is Nothing Then Exit Sub

        ' A focused child can always be deleted or promoted to its own graph.
        If nd.Level = 1 Then '  can never delete the main item
            btnDelete.Enabled = True
            btnPrimarySecondary.Enabled = True
            btnPrimarySecondary.Text = "Make Primary"
            btnPrimarySecondary.ToolTipText = "Make Primary Y-Axis"
            btnPrimarySecondary.Image = My.Resources.renvevia16_indentout
            btnPrimarySecondary.Visible = True
            ind = tvw_Params.GetNodeIndex(nd.ParentNode)
            If ind = tvw_Params.Nodes.Count - 1 Then ' up only

            Else

            End If
        Else
            ind = tvw_Params.GetNodeIndex(nd)
            ' The first top row can only move down; it has no row above to become secondary under.
            If ind = 0 Then
                If tvw_Params.Nodes.Count > 0 And nd.NextNode IsNot Nothing Then btnDown.Enabled = True
            Else
                btnUp.Enabled = True
                ' Making a row secondary moves it under the row above, so this is offered only
                ' when neither row has a child, keeping one child per row.
                If nd.PrevNode.Nodes.Count = 0 Then
                    If nd.Nodes.Count = 0 Then
                        btnPrimarySecondary.Enabled = True
                        btnPrimarySecondary.Text = "Make Secondary"
                        btnPrimarySecondary.ToolTipText = "Make Secondary Y-Axis"
                        btnPrimarySecondary.Image = My.Resources.renvevia16_indent
                        btnPrimarySecondary.Visible = True
                    End If
                End If
                If ind = tvw_Params.Nodes.Count - 1 Then ' up only

                Else
                    btnDown.Enabled = True

                End If
            End If
        End If
        If nd Is Nothing Then Exit Sub
        mAddInsertAbove.Enabled = True
        mAddInsertBelow.Enabled = True
        mAddToBottom.Enabled = True
        mAddToTop.Enabled = True

        ' A secondary axis can be added only to a top row that has none yet.
        If nd.Level = 0 Then

            If nd.Nodes.Count = 0 Then
                mAddInsertSecondaryY.Enabled = True
            Else
                mAddInsertSecondaryY.Enabled = False
            End If
        Else
            mAddInsertSecondaryY.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The button's text, set by SetCommands, chooses the action.
    ''' </summary>
    Private Sub btnPrimarySecondary_Click(sender As Object, e As EventArgs) Handles btnPrimarySecondary.Click
        If btnPrimarySecondary.Text = "Make Primary" Then
            MakePrimary()
        Else
            MakeSecondary()
        End If
    End Sub

    ''' <summary>
    ''' Promotes the focused child to a top row placed directly below its former parent; for
    ''' example, the child of the graph at index 2 becomes the graph at index 3. Other rows are not
    ''' moved.
    ''' </summary>
    Public Sub MakePrimary()
        Dim nd As TreeListNode
        Dim ind As Integer
        If tvw_Params.FocusedNode IsNot Nothing Then
            nd = tvw_Params.FocusedNode

            If nd.Level = 1 Then
                ind = tvw_Params.GetNodeIndex(nd.ParentNode)
                ' The parent's parent is Nothing for a top row, so the child moves to the root.
                tvw_Params.MoveNode(nd, nd.ParentNode.ParentNode)
                tvw_Params.SetNodeIndex(nd, ind + 1)
            End If
        End If
        Me.SetCommands()
    End Sub

    ''' <summary>
    ''' Demotes the focused top row to be the child of the row above, then replays CellValueChanged
    ''' for every column of the new parent so unit syncing and the profile rules run for the new
    ''' pair. SetCommands and the indicator Tag offer this only when neither row has a child.
    ''' </summary>
    Public Sub MakeSecondary()
        Dim nd As TreeListNode
        Dim ind As Integer
        If tvw_Params.FocusedNode IsNot Nothing Then
            nd = tvw_Params.FocusedNode

            If nd.Level = 0 Then
                ind = tvw_Params.GetNodeIndex(nd)
                If ind = 0 Then
                Else
                    ' The first row has no row above, so it is never demoted.
                    tvw_Params.MoveNode(nd, nd.PrevNode)
                    tvw_Params.ExpandAll()
                End If
            End If
            For Each col As TreeListColumn In tvw_Params.Columns
                Dim ee As CellValueChangedEventArgs = New CellValueChangedEventArgs(col, tvw_Params.FocusedNode.ParentNode, tvw_Params.FocusedNode.ParentNode.GetValue(col), False)
                tvw_CellValueChanged(tvw_Params, ee)
            Next
        End If
        Me.SetCommands()
    End Sub

    ''' <summary>
    ''' Moves the focused top row up one place. A focused child moves to the graph above when that
    ''' graph has no child; a child of the first graph becomes its own graph at the very top.
    ''' </summary>
    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        If tvw_Params.FocusedNode IsNot Nothing Then
            Dim nd, ParentNd As TreeListNode
            Dim ind As Integer
            nd = tvw_Params.FocusedNode

            If nd.Level = 0 Then
                ind = tvw_Params.GetNodeIndex(nd)
                If ind = 0 Then
                Else
                    tvw_Params.SetNodeIndex(nd, ind - 1)
                End If
            Else
                ParentNd = nd.ParentNode
                If ParentNd.PrevNode Is Nothing Then
                    ind = tvw_Params.GetNodeIndex(ParentNd)
                    tvw_Params.MoveNode(nd, Nothing)
                    tvw_Params.SetNodeIndex(nd, 0)
                Else
                    ' A child moves up only onto a graph that has no child, so no graph ends up
                    ' with two secondary rows.
                    If ParentNd.PrevNode.Nodes.Count = 0 Then
                        tvw_Params.MoveNode(nd, ParentNd.PrevNode)
                    End If
                End If
            End If
        End If
        Me.SetCommands()
    End Sub

    ''' <summary>
    ''' Moves the focused top row down one place, or a focused child onto the next graph when that
    ''' graph has no child. Nothing happens at the bottom or when the next graph already has a
    ''' child.
    ''' </summary>
    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        If tvw_Params.FocusedNode IsNot Nothing Then
            Dim nd, ParentNd As TreeListNode
            Dim ind As Integer
            nd = tvw_Params.FocusedNode
            If nd.Level = 0 Then
                ind = tvw_Params.GetNodeIndex(nd)
                If ind = tvw_Params.Nodes.Count - 1 Then
                Else
                    tvw_Params.SetNodeIndex(nd, ind + 1)
                End If
            Else
                ParentNd = nd.ParentNode
                If ParentNd.NextNode Is Nothing Then
                Else
                    If ParentNd.NextNode.Nodes.Count = 0 Then
                        tvw_Params.MoveNode(nd, ParentNd.NextNode)
                    End If
                End If
            End If
        End If
        Me.SetCommands()
    End Sub

    ''' <summary>
    ''' One shared image drawn for rows with no axis action; it is drawn as is and never disposed.
    ''' </summary>
    Private bmpSquare As Bitmap = My.Resources.renvevia16_squareRow

    ''' <summary>
    ''' Draws each row indicator by hand and sets the Tag that the tooltip and double-click read:
    ''' "Make Primary" for children, "Make Secondary" for top rows that can be demoted, and "None"
    ''' otherwise. Errors during drawing are swallowed, and the default drawing is always
    ''' suppressed.
    ''' </summary>
    Private Sub tvw_CustomDrawNodeIndicator(sender As Object, e As CustomDrawNodeIndicatorEventArgs) Handles tvw_Params.CustomDrawNodeIndicator
        'Shows the correct indicator.

        Dim Index As Integer, flipHorz As Boolean, IsLast As Boolean
        Try
            If e.Node.Level = 1 Then 'indicates the lable is graph number
                Index = tvw_Params.GetNodeIndex(e.Node.ParentNode)
                flipHorz = True
                e.Node.Tag = "Make Primary"
            Else
                flipHorz = False
                Index = tvw_Params.GetNodeIndex(e.Node)
                e.Node.Tag = "Make Secondary"
                ' The first row, a row with a child, and a row below one with a child cannot be
                ' demoted; these get the square image and Tag "None", as SetCommands also rules.
                If Index = 0 Then
                    IsLast = True
                    e.Node.Tag = "None"
                Else
                    If e.Node.Nodes.Count > 0 Then
                        IsLast = True
                        e.Node.Tag = "None"
                    End If
                    If e.Node.PrevNode Is Nothing Then
                    Else
                        If e.Node.PrevNode.Nodes.Count > 0 Then
                            IsLast = True
                            e.Node.Tag = "None"
                        End If
                    End If
                End If
            End If


            ' Paints the cell background and a raised border before the image, so default drawing
            ' is not needed.
            Dim bgColor As New SolidBrush(SystemColors.Control)
            e.Graphics.FillRectangle(bgColor, e.Bounds)
            bgColor.Dispose()

            ControlPaint.DrawBorder3D(e.Graphics, e.Bounds, Border3DStyle.RaisedInner)

            ' Any positive index is reduced to 0, so only the first indicator image is ever drawn;
            ' -1 draws no image.
            If e.ImageIndex > 0 Then e.ImageIndex = 0

            If e.ImageIndex > -1 Then
                Dim _img As Bitmap = sender.Painter.IndicatorImages.Images(e.ImageIndex)
                ' A copy of the indicator image is made so flipping it does not change the
                ' painter's shared image; the square bitmap is used as is.
                If IsLast Then
                    _img = bmpSquare
                Else
                    _img = New Bitmap(_img)
                End If
                ' Centres the image; for example a 20 px wide cell and a 16 px image give a left
                ' offset of 2.
                Dim _leftImg As Integer = e.Bounds.Left + (e.Bounds.Width - _img.Width) / 2
                Dim _topImg As Integer = e.Bounds.Top + (e.Bounds.Height - _img.Height) / 2
                If flipHorz Then _img.RotateFlip(RotateFlipType.RotateNoneFlipX)
                e.Cache.Graphics.DrawImage(_img, New Point(_leftImg, _topImg))
                ' Only the copy is disposed; the shared square bitmap stays alive for later draws.
                If Not IsLast Then _img.Dispose()
            End If
        Catch ex As Exception

        End Try
        ' Set outside the try block, so the default indicator never paints over this one, even
        ' after an error.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Double-clicking a row indicator runs the action named by its Tag; "None" does nothing.
    ''' </summary>
    Private Sub tvw_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tvw_Params.MouseDoubleClick

        Dim nd As TreeListHitInfo

        ' Uses the current cursor position in tree coordinates, not e.Location.
        nd = tvw_Params.CalcHitInfo(tvw_Params.PointToClient(MousePosition))

        If nd.Node Is Nothing Then Exit Sub

        If nd.HitInfoType = HitInfoType.Indicator Then
            Select Case nd.Node.Tag.ToString()

                Case "Make Primary"
                    MakePrimary()

                Case "Make Secondary"
                    MakeSecondary()

                Case "None"
            End Select

        End If

    End Sub
    ''' <summary>
    ''' Allows a move only when the cursor is over a different row that has the same parent as the
    ''' dragged row. Other drops get None, so a drag never moves a row between levels.
    ''' </summary>
    Private Function GetDragDropEffect(ByVal tl As TreeList, ByVal dragNode As TreeListNode) As DragDropEffects
        Dim targetNode As TreeListNode
        Dim pt As Point
        'Use the ControlMousePosition property, when working with ToolTips.  
        'For other events (MouseDown, MouseClick, and others), the MousePosition property should be used instead
        pt = tl.PointToClient(Control.MousePosition)
        targetNode = tl.CalcHitInfo(pt).Node
        ' Both nodes must exist and share a parent; for example two top rows qualify, while a
        ' child and a top row do not.
        If dragNode IsNot Nothing AndAlso targetNode IsNot Nothing AndAlso dragNode IsNot targetNode AndAlso dragNode.ParentNode Is targetNode.ParentNode Then

            Return DragDropEffects.Move
        End If

        Return DragDropEffects.None
    End Function

    Private Sub tvw_DragOver(sender As Object, e As DragEventArgs) Handles tvw_Params.DragOver
        Dim dragNode As TreeListNode
        dragNode = TryCast(e.Data.GetData(GetType(TreeListNode)), TreeListNode)
        e.Effect = GetDragDropEffect(TryCast(sender, TreeList), dragNode)

    End Sub

    ''' <summary>
    ''' Puts the dragged row at the target row's index, taking the target's place; Effect is then
    ''' reset to None.
    ''' </summary>
    Private Sub tvw_DragDrop(sender As Object, e As DragEventArgs) Handles tvw_Params.DragDrop
        Dim tl As TreeList = TryCast(sender, TreeList)
        Dim pt = tl.PointToClient(New Point(e.X, e.Y))
        Dim dragNode = TryCast(e.Data.GetData(GetType(TreeListNode)), TreeListNode)
        Dim targetNode = tl.CalcHitInfo(pt).Node
        tl.SetNodeIndex(dragNode, tl.GetNodeIndex(targetNode))
        e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Shows drag image 1 while the focused row can move to the row under the cursor, and no image
    ''' (-1) otherwise.
    ''' </summary>
    Private Sub tvw_CalcNodeDragImageIndex(sender As Object, e As CalcNodeDragImageIndexEventArgs) Handles tvw_Params.CalcNodeDragImageIndex
        Dim tl = TryCast(sender, TreeList)
        Dim effect As DragDropEffects = GetDragDropEffect(tl, tl.FocusedNode)
        If effect = DragDropEffects.None Then
            e.ImageIndex = -1
        Else
            e.ImageIndex = 1
        End If
    End Sub

    ''' <summary>
    ''' Commits checkbox edits at once so CellValueChanged runs on each tick.
    ''' </summary>
    Private Sub chkEditValueChanged(sender As Object, e As EventArgs) Handles chkMax.EditValueChanged, chkMin.EditValueChanged, chkSS.EditValueChanged, chkDA.EditValueChanged
        tvw_Params.PostEditor()
    End Sub

    ''' <summary>
    ''' A click on a column header toggles that whole column through CheckRows.
    ''' </summary>
    Private Sub tvw_MouseClick(sender As Object, e As MouseEventArgs) Handles tvw_Params.MouseClick
        Dim hi As TreeListHitInfo = tvw_Params.CalcHitInfo(e.Location)

        If hi.HitInfoType = HitInfoType.Column Then
            CheckRows(hi.Column)
        End If
    End Sub

    ''' <summary>
    ''' For a flag column it counts every top row and child, then sets them all one way. More than
    ''' half ticked clears all; otherwise all are ticked. Other columns are ignored.
    ''' </summary>
    Public Sub CheckRows(column As TreeListColumn)

        If column Is clMax Or column Is clMin Or column Is clDA Or column Is clSS Then
            Dim nodecount As Integer = 0
            Dim checked As Integer = 0

            For Each node As TreeListNode In tvw_Params.Nodes
                nodecount += 1

                If node.GetValue(column) = True Then
                    checked += 1
                End If

                If node.Nodes.Count > 0 Then
                    nodecount += 1
                    If node.Nodes(0).GetValue(column) = True Then
                        checked += 1
                    End If
                End If
            Next


            Dim value As Boolean
            ' For example, 3 rows plus 1 child give 4 cells; 3 ticked is more than 2, so all
            ' clear, while 2 ticked is not, so all become ticked.
            If checked > (nodecount / 2) Then
                value = False
            Else
                value = True
            End If

            For Each node As TreeListNode In tvw_Params.Nodes
                node.SetValue(column, value)
                If node.Nodes.Count > 0 Then
                    node.Nodes(0).SetValue(column, value)
                End If
            Next
        End If
    End Sub
#Region "   Event Handlers   "

    Private Sub pnlCommands_Paint(sender As Object, e As PaintEventArgs) Handles pnlCommands.Paint

    End Sub

    ''' <summary>
    ''' Appends a graph with the default parameter and refits the tree.
    ''' </summary>
    Private Sub btAdd_ButtonClick(sender As Object, e As EventArgs) Handles btAdd.ButtonClick
        ' Closes any open cell editor first, so a pending edit is not applied to a row that has
        ' moved.
        tvw_Params.HideEditor()
        TreeAddY1(Me.RENVEVIADefaultParameter)
        Me.ResizeTree()
    End Sub

    ''' <summary>
    ''' Adds a graph or a secondary axis relative to the focused graph; a focused child is treated
    ''' as its parent. The new row is focused afterwards.
    ''' </summary>
    Private Sub mAdd_Click(sender As Object, e As EventArgs) Handles mAddToTop.Click, mAddToBottom.Click, mAddInsertAbove.Click, mAddInsertBelow.Click, mAddInsertSecondaryY.Click
        tvw_Params.HideEditor()
        Dim TNode As TreeListNode = tvw_Params.FocusedNode, AddNode As TreeListNode = Nothing
        If TNode.Level = 1 Then TNode = TNode.ParentNode
        Dim nm As String = CType(sender, ToolStripMenuItem).Name
        Select Case nm
            Case mAddInsertAbove.Name
                AddNode = TreeAddY1(Me.RENVEVIADefaultParameter)
                ' Inserting at the target's index pushes it down; for example, a target at index 2
                ' stays at 2 for "above" with the target moving to 3, while "below" puts the new
                ' row at 3.
                tvw_Params.SetNodeIndex(AddNode, tvw_Params.GetNodeIndex(TNode))
            Case mAddInsertBelow.Name
                AddNode = TreeAddY1(Me.RENVEVIADefaultParameter)
                tvw_Params.SetNodeIndex(AddNode, tvw_Params.GetNodeIndex(TNode) + 1)
            Case mAddInsertSecondaryY.Name
                ' TreeAddY2 creates the child with parameter -1, so TreeNodeSetData writes the
                ' default parameter and the units are rechecked afterwards.
                AddNode = TreeAddY2(TNode, Me.RENVEVIADefaultParameter)
                TreeNodeSetData(AddNode, 2, True, Me.RENVEVIADefaultParameter, "", True, True, False, False, "")
                CheckUnits()
                GetCorrectUnits(AddNode)
                TNode.ExpandAll()
            Case mAddToBottom.Name
                AddNode = TreeAddY1(Me.RENVEVIADefaultParameter)
            Case mAddToTop.Name
                AddNode = TreeAddY1(Me.RENVEVIADefaultParameter)
                tvw_Params.SetNodeIndex(AddNode, 0)
        End Select
        ResizeTree()
        ' Moves focus to the new row so SetCommands and further edits apply to it.
        tvw_Params.FocusedNode = AddNode
    End Sub

    ''' <summary>
    ''' Commits the chosen unit, finds its internal name and copies units to the linked row when
    ''' both share unit type 0.
    ''' </summary>
    Private Sub cmbUnits_EditValueChanged(sender As Object, e As EventArgs) Handles cmbUnits.EditValueChanged
        tvw_Params.PostEditor()
        GetCorrectUnits(tvw_Params.FocusedNode)
        CheckLengthUnits()
    End Sub

#End Region
#Region "   Data Utilities  "
    ''' <summary>
    ''' Sets the row's internal unit from its displayed unit. It looks up the parameter's unit type,
    ''' filters the unit table to that type and takes column 4 of the first row whose display name
    ''' matches. With an empty or missing parameter entry, or no match, the internal unit stays
    ''' empty.
    ''' </summary>
    Public Sub GetCorrectUnits(nd As TreeListNode)
        'Checks all the units to see if the units is OK for the parameter selected.
        Dim parmNo As Integer
        Dim FilteredUnitView As DataView
        Try
            If ParametersAndUnits.Tables(0).Rows.Count = 0 Then
                nd.SetValue(clUnitsI, "")
                Exit Sub
            End If
            If ParametersAndUnits.Tables(0).Rows.Find(nd.GetValue(clParameter)) Is Nothing Then
                nd.SetValue(clUnitsI, "")
                Exit Sub
            End If
            parmNo = ParametersAndUnits.Tables(0).Rows.Find(nd.GetValue(clParameter))(2)

            ' parmNo holds the parameter's unit type here, taken from column 2 of the parameter
            ' row.
            FilteredUnitView = New DataView(ParametersAndUnits.Tables(1), " UnitType = " & parmNo, "", DataViewRowState.CurrentRows)
            ' Cleared before the search, so a display unit not listed for this type leaves no
            ' stale internal unit behind.
            nd.SetValue(clUnitsI, "")
            For Each dr As DataRowView In FilteredUnitView
                ' For example, if UnitsAdd stored display A with internal B under this unit type,
                ' a row showing A gets B.
                If dr(0) = nd.GetValue(clUnitsDisp) Then
                    nd.SetValue(clUnitsI, dr(4))
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only for the two named forms: when the focused row and its linked row both have a parameter
    ''' of unit type 0, the linked row takes the focused row's display and internal units, so both
    ''' axes share one unit. Errors, such as a parameter missing from the table, are swallowed.
    ''' </summary>
    Public Sub CheckLengthUnits()
        'Start of findSimilarCheckLength
        Try
            If Me.Name.ToUpper = "TVW_PROFILEPARAMETERS" Or Me.Name.ToUpper = "TVW_TRANSIENTPIPEPARAMETERS" Then
                Dim parent As Integer
                Dim child As Integer

                ' A focused child copies its units up to the parent.
                If tvw_Params.FocusedNode.ParentNode Is Nothing Then
                Else
                    parent = ParametersAndUnits.Tables(0).Rows.Find(tvw_Params.FocusedNode.ParentNode.GetValue(clParameter))(2)
                    child = ParametersAndUnits.Tables(0).Rows.Find(tvw_Params.FocusedNode.GetValue(clParameter))(2)
                    If parent = 0 And parent = child Then
                        tvw_Params.FocusedNode.ParentNode.SetValue(clUnitsDisp, tvw_Params.FocusedNode.GetValue(clUnitsDisp))
                        tvw_Params.FocusedNode.ParentNode.SetValue(clUnitsI, tvw_Params.FocusedNode.GetValue(clUnitsI))
                    End If
                End If

                ' A focused top row copies its units down to its child, unless either parameter is
                ' -1.
                If tvw_Params.FocusedNode.Nodes.Count = 0 Then
                ElseIf tvw_Params.FocusedNode.Nodes(0).GetValue(clParameter) = -1 Or tvw_Params.FocusedNode.GetValue(clParameter) = -1 Then
                Else
                    parent = ParametersAndUnits.Tables(0).Rows.Find(tvw_Params.FocusedNode.Nodes(0).GetValue(clParameter))(2)
                    child = ParametersAndUnits.Tables(0).Rows.Find(tvw_Params.FocusedNode.GetValue(clParameter))(2)
                    If child = 0 And parent = child Then
                        tvw_Params.FocusedNode.Nodes(0).SetValue(clUnitsDisp, tvw_Params.FocusedNode.GetValue(clUnitsDisp))
                        tvw_Params.FocusedNode.Nodes(0).SetValue(clUnitsI, tvw_Params.FocusedNode.GetValue(clUnitsI))
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Units"

    ''' <summary>
    ''' Index of the unit family holding a unit of this name (a user's own unit included); -1
    ''' when no family holds it.
    ''' </summary>
    Private Shared Function GetUnitFamilyIndexFromCustomUnitName(ByVal UnitName As String) As Integer
        ' The first family holding the name wins; the match ignores case and surrounding spaces,
        ' and units are read from index 1 to NumUnits.
        If UnitName Is Nothing OrElse UNITS.UnitFamily Is Nothing Then Return -1
        For f As Integer = 0 To UBound(UNITS.UnitFamily)
            If UNITS.UnitFamily(f) Is Nothing Then Continue For
            With UNITS.UnitFamily(f)
                ' Unit entries are read 1-based; index 0 is not checked.
                For u As Integer = 1 To .NumUnits
                    If String.Compare(.UnitType(u).Name, UnitName.Trim, True) = 0 Then Return f
                Next u
            End With
        Next f
        Return -1
    End Function

    ''' <summary>
    ''' The unit the program calculates in for a shown unit of family FamilyIndex: a user's own
    ''' unit is calculated in its family's base unit, any other unit in itself.
    ''' </summary>
    Private Shared Function GetRENVEVIAInternalUnit(ByVal FamilyIndex As Integer, ByVal DisplayUnit As String) As String
        With UNITS.UnitFamily(FamilyIndex)
            For u As Integer = 1 To .NumUnits
                If String.Compare(.UnitType(u).Name, DisplayUnit.Trim, True) = 0 Then
                    ' The first unit with a matching name decides: Source 1 or Status 2 gives the
                    ' family's base unit, any other gives the unit's own name.
                    If .UnitType(u).Source = 1 Or .UnitType(u).Status = 2 Then Return .BaseUnit
                    Return .UnitType(u).Name
                End If
            Next u
        End With
        ' A name not found in the family is returned unchanged.
        Return DisplayUnit
    End Function

#End Region
End Class
