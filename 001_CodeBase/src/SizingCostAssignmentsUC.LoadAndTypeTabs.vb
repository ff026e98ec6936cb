' Builds the sizing and cost assignment tabs when the control loads, and switches the grid
' whenever a different tab is picked. Load fills an image list, adds four button-style tabs and
' selects the first. It then calls the tab handler directly, so the grid is set up before any user
' action. The handler maps the chosen tab to ActiveSizeCostObjType, rebuilds the grid for that
' type and refreshes the place buttons.
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraEditors

Partial Public Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

    Private WithEvents TBS_SizeCostAssignmentsType As TabControl


#Region " ********** Optimization Parameter Icons ********** "
    ''' <summary>
    ''' Icons are added in the order their tabs use them: pipes 0, pumps 1, control valves 2,
    ''' junctions 3.
    ''' </summary>
    Private Sub SetOptButtonIconImages()
        With OptimizationButtonIcons
            '---------------------------------------------------------
            ' Add Optimization Button Icons to OptimizationButtonIcons
            '   Pipes
            .Images.Add(My.Resources.ti_tb_Optimization_PipeParameters)
            '   Pumps
            .Images.Add(My.Resources.ti_tb_Optimization_PumpParameters)
            '   CVs
            .Images.Add(My.Resources.ti_tb_Optimization_ControlValveParameters)
            '   Jcts
            .Images.Add(My.Resources.ti_tb_Optimization_GeneralJunctionParameters)

        End With
    End Sub
#End Region        ' Section for loading the Optimization Parameter Icon images

    Private Sub SizingCostAssignmentsUC_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' LoadFlag stays True through the whole setup, including the grid setup the handler call
        ' below triggers.
        LoadFlag = True
        InitListControls(Me)
        SetFonts(Me)

        With TBS_SizeCostAssignmentsType
            ' Clearing can raise SelectedIndexChanged with no pages, which the handler's
            ' page-count check absorbs.
            .TabPages.Clear()
            .Appearance = TabAppearance.Buttons
            SetOptButtonIconImages()
            .ImageList = OptimizationButtonIcons

            ' The third argument is the image index into OptimizationButtonIcons, so the tab order
            ' must match the icon order.
            .TabPages.Add("TAB_Pipes", "Pipes", 0)
            .TabPages("TAB_Pipes").ToolTipText = "Pipe Sizing Parameters"

            .TabPages.Add("TAB_Pumps", "Comp./Fans", 1)
            .TabPages("TAB_Pumps").ToolTipText = "Compressor/Fan Optimization Parameters"

            .TabPages.Add("TAB_ControlValves", "Control Valves", 2)
            .TabPages("TAB_ControlValves").ToolTipText = "Control Valve Sizing Parameters"

            .TabPages.Add("TAB_GeneralJunctions", "Junctions", 3)
            .TabPages("TAB_GeneralJunctions").ToolTipText = "Junction Sizing Parameters"

            .SelectedIndex = 0
            ' Once the first page has been added the index may already be 0, so the setter above
            ' may raise no event; calling the handler directly still sets up the grid.
            TBS_SizeCostAssignmentsType_SelectedIndexChanged(TBS_SizeCostAssignmentsType, Nothing)
        End With


        ' make sure the options button is invisible until a selection is made
        '   in the grid

        CMB_CostGroupEditor.Visible = False
        BTN_EditGrouping.Visible = False
        PIC_EditGrouping.Visible = False
        BTN_SizeAndCostOptions.Visible = False
        PIC_SizeAndCostOptions.Visible = False

        ' Resets the grid selection tracking so the first click after load starts fresh.
        PreviouslySelectedRow = 0
        LeftMouseIsDown = False
        LoadFlag = False
    End Sub


    Private Sub TBS_SizeCostAssignmentsType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TBS_SizeCostAssignmentsType.SelectedIndexChanged

        With TBS_SizeCostAssignmentsType

            ' This guard prevents reading SelectedTab while no pages exist.
            If .TabPages.Count > 0 Then
                ' set the extra definition labels
                Select Case .SelectedTab.Name
                    ' A match needs each TAB_ field's Name to equal the key used when its page was
                    ' added, such as "TAB_Pipes".
                    Case TAB_Pipes.Name
                        ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes
                        SetupSizeCostGrid(ActiveSizeCostObjType)
                        ' Only the pipes tab enables BTN_Select_Special; every other tab turns it
                        ' off.
                        BTN_Select_Special.Enabled = True
                    Case TAB_Pumps.Name
                        ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps
                        SetupSizeCostGrid(ActiveSizeCostObjType)
                        BTN_Select_Special.Enabled = False
                    Case TAB_ControlValves.Name
                        ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs
                        SetupSizeCostGrid(ActiveSizeCostObjType)
                        BTN_Select_Special.Enabled = False
                    Case TAB_GeneralJunctions.Name
                        ActiveSizeCostObjType = sizecostTypeEnum.sizecostJcts
                        SetupSizeCostGrid(ActiveSizeCostObjType)
                        BTN_Select_Special.Enabled = False
                End Select
            End If
        End With

        ' This runs even when no tab is matched, so the place buttons always reflect the current
        ' state.
        ShowHidePlaceButtons()
        Refresh()
    End Sub
End Class
