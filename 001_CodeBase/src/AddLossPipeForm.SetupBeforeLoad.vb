' Sets up the additional-loss form's controls before it is shown, and adds an area-change loss
' entry to the pipe loss list. SetupFormBeforeLoad picks default options and source check boxes
' for each category tab. When the system's alternate loss method is not 3K, it hides the Darby 3K
' boxes and moves the controls below them up to close the gap. It also hides the K breakdown
' labels and stores each tab's and grid's loss category in its Tag. AddAreaChange builds a
' tab-separated row from the chosen area-change type and shape, appends it to LST_PipeLosses and
' recalculates the area-change total.
#Region "Option Statements"

Option Strict Off
Option Explicit On

#End Region

#Region "Imports Statements"


#End Region

Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Darby 3K source boxes and the K1/Ki/Kd name and value labels for bends, valves and check
    ''' valves; declared WithEvents so Handles clauses can bind to their events.
    ''' </summary>
    Public WithEvents BTN_UserDefault As System.Windows.Forms.Button
    Public WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
    Public WithEvents CHK_Bend_Darby3K As System.Windows.Forms.CheckBox
    Public WithEvents CHK_Valve_Darby3K As System.Windows.Forms.CheckBox
    Public WithEvents CHK_CheckValve_Darby3K As System.Windows.Forms.CheckBox
    Public WithEvents LBL_LossKd_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_Kd_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_LossKi_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_Ki_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_LossK1_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_K1_Bends As System.Windows.Forms.Label
    Public WithEvents LBL_LossKd_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_Kd_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_LossKi_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_Ki_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_LossK1_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_K1_Valves As System.Windows.Forms.Label
    Public WithEvents LBL_LossKd_CheckValves As System.Windows.Forms.Label
    Public WithEvents LBL_Kd_CheckValves As System.Windows.Forms.Label
    Public WithEvents LBL_LossKi_CheckValves As System.Windows.Forms.Label
    Public WithEvents LBL_Ki_CheckValves As System.Windows.Forms.Label
    Public WithEvents LBL_LossK1_CheckValves As System.Windows.Forms.Label
    Public WithEvents LBL_K1_CheckValves As System.Windows.Forms.Label
    Public WithEvents LBL_PlusDynamicLosses As System.Windows.Forms.Label

    ''' <summary>
    ''' Plain flag stored in mvarCancelled; the getter and setter add no logic.
    ''' </summary>
    Public Property Cancelled() As Boolean
        Get
            Return mvarCancelled
        End Get
        Set(ByVal value As Boolean)
            mvarCancelled = value
        End Set
    End Property

    ''' <summary>
    ''' Stores and returns mvarLossDataString unchanged; nothing here parses or checks the text.
    ''' </summary>
    Public Property LossDataString() As String
        Get
            Return mvarLossDataString
        End Get
        Set(ByVal value As String)
            mvarLossDataString = value
        End Set
    End Property

#Region "Member Methods"

    Friend Sub SetupFormBeforeLoad()

        ' Set before any Checked or Visible change below, so CheckedChanged events raised by these
        ' assignments fire while LoadFlag is True.
        LoadFlag = True

        'Set default area change selection options
        OPT_AreaChangeType_Exp_to_PipeArea.Checked = False
        ' Of the four area-change types, only contraction to a smaller area starts selected, and
        ' the abrupt shape is the default over conical.
        OPT_AreaChangeType_Cont_to_PipeArea.Checked = False
        OPT_AreaChangeType_Exp_to_LargerArea.Checked = False
        OPT_AreaChangeType_Cont_to_SmallArea.Checked = True
        OPT_Shape_Abrupt.Checked = True
        OPT_Shape_Conical.Checked = False

        CHK_Bend_Crane.Checked = True
        CHK_Bend_User.Checked = True

        CHK_Bend_Darby3K.Checked = True
        CHK_Bend_Darby3K.Checked = True

        ' For any method other than 3K, the box is hidden and unchecked, and the frame shrinks by
        ' the box height. For example, a 17-pixel box turns a 120-pixel frame into 103. The
        ' favorites box moves up by the same amount so no empty row is left.
        If COMPDATA.SystemData.AltLossFactorMethod <> GlobalMod.alternateLossMethodEnum.alternateLossMethod3K Then
            CHK_Bend_Darby3K.Visible = False
            ' Unchecked as well as hidden, so its Checked value reads False for a source the user
            ' cannot see.
            CHK_Bend_Darby3K.Checked = False
            FRM_Source_Bends.Height = FRM_Source_Bends.Height - CHK_Bend_Darby3K.Height
            CHK_ShowFavorites_Bend.Top = CHK_ShowFavorites_Bend.Top - CHK_Bend_Darby3K.Height
        End If

        ' The K1, Ki and Kd labels and their loss values start hidden for bends, valves and check
        ' valves alike, as does the dynamic-losses note.
        LBL_K1_Bends.Visible = False
        LBL_Ki_Bends.Visible = False
        LBL_Kd_Bends.Visible = False

        LBL_LossK1_Bends.Visible = False
        LBL_LossKi_Bends.Visible = False
        LBL_LossKd_Bends.Visible = False

        LBL_K1_Valves.Visible = False
        LBL_Ki_Valves.Visible = False
        LBL_Kd_Valves.Visible = False

        LBL_LossK1_Valves.Visible = False
        LBL_LossKi_Valves.Visible = False
        LBL_LossKd_Valves.Visible = False

        LBL_K1_CheckValves.Visible = False
        LBL_Ki_CheckValves.Visible = False
        LBL_Kd_CheckValves.Visible = False

        LBL_LossK1_CheckValves.Visible = False
        LBL_LossKi_CheckValves.Visible = False
        LBL_LossKd_CheckValves.Visible = False

        LBL_PlusDynamicLosses.Visible = False

        CHK_Valve_User.Checked = True
        CHK_Valve_Miller.Checked = True
        CHK_Valve_Idelchik.Checked = True
        CHK_Valve_Crane.Checked = True

        CHK_Valve_Darby3K.Checked = True

        ' Valves move more controls than bends: the user box, the valve type title, the valve type
        ' combo and the favorites box all rise by the hidden box height.
        If COMPDATA.SystemData.AltLossFactorMethod <> GlobalMod.alternateLossMethodEnum.alternateLossMethod3K Then
            CHK_Valve_Darby3K.Visible = False
            CHK_Valve_Darby3K.Checked = False
            FRM_Source_Valves.Height = FRM_Source_Valves.Height - CHK_Valve_Darby3K.Height
            CHK_Valve_User.Top = CHK_Valve_User.Top - CHK_Valve_Darby3K.Height
            LBL_ValveTypeTitle.Top = LBL_ValveTypeTitle.Top - CHK_Valve_Darby3K.Height
            CMB_ValveTypes.Top = CMB_ValveTypes.Top - CHK_Valve_Darby3K.Height
            CHK_ShowFavorites_Valve.Top = CHK_ShowFavorites_Valve.Top - CHK_Valve_Darby3K.Height
        End If

        CHK_Orifice_Crane.Checked = True
        CHK_Orifice_Idelchik.Checked = True
        CHK_Orifice_Miller.Checked = True
        CHK_Orifice_User.Checked = True

        CHK_Entrance_Crane.Checked = True
        CHK_Entrance_User.Checked = True

        CHK_Other_Idelchik.Checked = True
        CHK_Other_Miller.Checked = True
        CHK_Other_User.Checked = True

        CHK_CheckValve_User.Checked = True
        CHK_CheckValve_Crane.Checked = True
        CHK_CheckValve_Idelchik.Checked = True
        CHK_CheckValve_Miller.Checked = True

        CHK_CheckValve_Darby3K.Checked = True

        ' Same pattern for check valves: the user box and the favorites box rise by the height of
        ' the hidden Darby 3K box.
        If COMPDATA.SystemData.AltLossFactorMethod <> GlobalMod.alternateLossMethodEnum.alternateLossMethod3K Then
            CHK_CheckValve_Darby3K.Visible = False
            CHK_CheckValve_Darby3K.Checked = False
            FRM_Source_CheckValves.Height = FRM_Source_CheckValves.Height - CHK_CheckValve_Darby3K.Height
            CHK_CheckValve_User.Top = CHK_CheckValve_User.Top - CHK_CheckValve_Darby3K.Height
            CHK_ShowFavorites_CheckValve.Top = CHK_ShowFavorites_CheckValve.Top - CHK_CheckValve_Darby3K.Height
        End If

        CHK_Flange_Other.Checked = True
        CHK_Flange_User.Checked = True

        ' Each Tag holds the loss category enum, so the category can be read back from the control
        ' itself. The area-change tab maps to the special category, and no area-change grid is
        ' tagged.
        TAB_AreaChanges.Tag = CAddLoss.addlossCatEnum.addlossCatSpecial
        TAB_Bends.Tag = CAddLoss.addlossCatEnum.addlossCatElbow
        TAB_Valves.Tag = CAddLoss.addlossCatEnum.addlossCatValve
        TAB_CheckValves.Tag = CAddLoss.addlossCatEnum.addlossCatChkValve
        TAB_Orifices.Tag = CAddLoss.addlossCatEnum.addlossCatOrifice
        TAB_EntranceExits.Tag = CAddLoss.addlossCatEnum.addlossCatEntExit
        TAB_Others.Tag = CAddLoss.addlossCatEnum.addlossCatOther
        TAB_Flanges.Tag = CAddLoss.addlossCatEnum.addlossCatFlange
        GRD_AddLoss_Bends.Tag = CAddLoss.addlossCatEnum.addlossCatElbow
        GRD_AddLoss_Valves.Tag = CAddLoss.addlossCatEnum.addlossCatValve
        GRD_AddLoss_CheckValves.Tag = CAddLoss.addlossCatEnum.addlossCatChkValve
        GRD_AddLoss_Orifices.Tag = CAddLoss.addlossCatEnum.addlossCatOrifice
        GRD_AddLoss_EntranceExits.Tag = CAddLoss.addlossCatEnum.addlossCatEntExit
        GRD_AddLoss_Others.Tag = CAddLoss.addlossCatEnum.addlossCatOther
        GRD_AddLoss_Flanges.Tag = CAddLoss.addlossCatEnum.addlossCatFlange

        ' Cleared only after every default, layout shift and Tag is in place.
        LoadFlag = False

    End Sub

#Region "AreaChange"

    Private Sub AddAreaChange()

        ' In EXE_Mode any error in this method is skipped and execution goes on with the next
        ' statement; otherwise errors reach the caller.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        Dim shape As String
        Dim current_area_change_type As Integer

        ' Index of the selected option in the area-change frame, with -1 passed in; any value
        ' outside 1 to 4 falls through the Select Case below and adds no row.
        current_area_change_type = CommonControls.GetOption(FRA_AreaChangeTypes, -1) 'get the selected option type

        If OPT_Shape_Abrupt.Checked Then
            shape = "Abrupt"
        Else
            ' Conical shapes take the angle combo text, so "30" gives "Angle=30 deg.".
            shape = "Angle=" & CMB_AreaChangeAngle.Text & " deg."
        End If

        ' Each row is the description, a tab, the K text from LBL_LossK_AreaChanges, a tab, and a
        ' literal "1". For example, type 1, abrupt, AR 0.5 and K 0.3 give "Contraction to Smaller
        ' Area, Abrupt, AR=0.5", then 0.3, then 1. The type number goes in as the second argument.
        Select Case current_area_change_type

            Case 1
                LST_PipeLosses.AFTListAdd("Contraction to Smaller Area, " & shape & ", AR=" & CMB_AreaChangeAreaRatio.Text & vbTab & LBL_LossK_AreaChanges.Text & vbTab & "1",
                                          current_area_change_type)
            Case 2
                LST_PipeLosses.AFTListAdd("Expansion to Pipe Area, " & shape & ", AR=" & CMB_AreaChangeAreaRatio.Text & vbTab & LBL_LossK_AreaChanges.Text & vbTab & "1",
                                          current_area_change_type)
            Case 3
                LST_PipeLosses.AFTListAdd("Contraction to Pipe Area, " & shape & ", AR=" & CMB_AreaChangeAreaRatio.Text & vbTab & LBL_LossK_AreaChanges.Text & vbTab & "1",
                                          current_area_change_type)
            Case 4
                LST_PipeLosses.AFTListAdd("Expansion to Larger Area, " & shape & ", AR=" & CMB_AreaChangeAreaRatio.Text & vbTab & LBL_LossK_AreaChanges.Text & vbTab & "1",
                                          current_area_change_type)
        End Select

        ' Runs even when no row was added, so the label always shows the total for the current
        ' list. Slot 0 of mvarTotalCatK and mvarCatCount is the area-change slot.
        CalcTotalKInList(LST_PipeLosses, LBL_TotalK_AreaChanges, mvarTotalCatK(0), mvarCatCount(0))


        'unselect any area change listbox loss
        LST_PipeLosses.SelectedIndex = -1


    End Sub

#End Region

#End Region

End Class
