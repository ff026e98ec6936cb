Option Strict Off
Option Explicit On

''' <summary>
''' The model checklist: one line per item the model needs, checked when the main window's
''' checklist flag (FORMMDI(i)) for it is set. Double-clicking a line opens that item's window.
''' </summary>
Friend Class CheckListUserControl
    Inherits System.Windows.Forms.UserControl

    Private Const LineHeight As Integer = 20

    Private Sub AddLine(ByVal Item As ChecklistEnum, ByVal Caption As String)
        Dim LBL As New Label
        LBL.AutoSize = False
        LBL.Left = 4
        LBL.Top = Controls.Count * LineHeight + 4
        LBL.Width = Me.Width - 8
        LBL.Height = LineHeight
        LBL.Tag = Item
        ' A check mark for a defined item, a cross for one still to define.
        LBL.Text = If(FORMMDI(Item), ChrW(&H2714), ChrW(&H2716)) & "  " & Caption
        LBL.ForeColor = If(FORMMDI(Item), Color.DarkGreen, Color.DarkRed)
        AddHandler LBL.DoubleClick, AddressOf Line_DoubleClick
        Controls.Add(LBL)
    End Sub

    ''' <summary>
    ''' Builds the lines from the current checklist flags and sizes the control to them. The
    ''' optional items are listed only while their module or mode is in use.
    ''' </summary>
    Public Sub SetupUCBeforeLoad()
        Controls.Clear()
        AddLine(ChecklistEnum.checkListSolutionControl, "Solution Control")
        AddLine(ChecklistEnum.checkListSystemProperties, "System Properties")
        AddLine(ChecklistEnum.checkListDefinePipesJcts, "Pipes and Junctions Defined")
        If FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodePipeline Or FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork Then
            AddLine(ChecklistEnum.checkListOptimizationControl, "Automated Sizing Control")
        End If
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            AddLine(ChecklistEnum.checkListTransientControl, "Transient Control")
        End If
        If FORMMDI.costcalcMode <> costcalcmodeEnum.costcalcDoNotCalc Then
            AddLine(ChecklistEnum.checkListCostSettings, "Cost Settings")
        End If
        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            AddLine(ChecklistEnum.checkListGSCSettings, "Goal Seek and Control")
        End If
        Me.Height = Controls.Count * LineHeight + 8
    End Sub

    Private Sub Line_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case CType(CType(sender, Label).Tag, ChecklistEnum)
            Case ChecklistEnum.checkListSolutionControl
                FORMMDI.MNU_AnalysisSolution()
            Case ChecklistEnum.checkListSystemProperties
                FORMMDI.MNU_AnalysisFluid()
            Case ChecklistEnum.checkListDefinePipesJcts
                FORMMDI.MNU_ViewUndefined(FORMMDI)
            Case ChecklistEnum.checkListOptimizationControl, ChecklistEnum.checkListCostSettings
                FORMMDI.MNU_AnalysisOptimization()
            Case ChecklistEnum.checkListTransientControl
                FORMMDI.MNU_AnalysisTransientControl()
            Case ChecklistEnum.checkListGSCSettings
                FORMMDI.MNU_AnalysisGSC()
        End Select
        SetupUCBeforeLoad()
    End Sub

End Class
