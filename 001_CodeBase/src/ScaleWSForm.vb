' Runs a dialog that either scales or flips workspace pipes, junctions and annotations
' horizontally, vertically or both, for all objects or only the selected ones. The OK handler
' checks the inputs, gathers the chosen objects into arrays and passes them with their counts to
' ScaleFlipWorkspace; on success it reconnects, records the model change and closes. Cancel sets
' the Cancelled flag before closing, so callers can tell the two exits apart. The slider and text
' box hold the scale percentage in sync: the slider moves in steps of 5, and CheckScale keeps the
' text between 5 and 400.
Option Strict Off
Option Explicit On
Friend Class ScaleWSForm
	Inherits System.Windows.Forms.Form
	
    Private Sub ScaleWSForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Modifier bits sit above the low 16 bits of KeyData, so this division leaves only them,
        ' e.g. Shift gives 1 and Control gives 2.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 goes through the same handler as the Help button, so both open the same help
            ' topic.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub
	''' <summary>
	''' Backing field for Cancelled; Load resets it to False and only the Cancel path sets it to
	''' True.
	''' </summary>
	Private mvarCancelled As Boolean 'local copy
	
	Public Property Cancelled() As Boolean
		Get
			Cancelled = mvarCancelled
		End Get
		Set(ByVal Value As Boolean)
			mvarCancelled = Value
		End Set
	End Property
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Set before closing so code that shows this form can read Cancelled afterwards; the OK
        ' path leaves it False.
        Cancelled = True
        Me.Close()
    End Sub

	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		Get_Help(542)
	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim ScaleFlipType As Integer
        Dim SelectedPipeArr(1) As Integer
        Dim SelectedJctArr(1) As Integer
        Dim SelectedAnnotArr(1) As Integer
        Dim NumSelectedJcts As Integer
        Dim NumSelectedPipes As Integer
        Dim NumSelectedAnnots As Integer
        Dim VertChecked As Boolean
        Dim zoom_factor As Single
        Dim ErrMessage As String
        Dim ObjSelectType As ObjSelectEnum
        Dim ObjSelectVertBool As Boolean
        Dim ErrorBool As Boolean
        ' 0 means scale and 1 means flip; the messages below and ScaleFlipWorkspace both receive
        ' this value.
        If OPT_Action_Scale.Checked Then
            ScaleFlipType = 0
        Else
            ScaleFlipType = 1
        End If

        ' The text is a percentage, so "150" gives a factor of 1.5; zero or negative is rejected
        ' before anything changes.
        zoom_factor = 0.01 * CSingle(TextBox1.Text, False, False)
        If zoom_factor <= 0 Then
            ErrMessage = "Scale factor must be larger than zero."
            MsgBox(ErrMessage, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        If CHK_Horiz.CheckState() = System.Windows.Forms.CheckState.Checked Then
            VertChecked = True
        Else
            VertChecked = False
        End If
        If CHK_Vert.CheckState() = System.Windows.Forms.CheckState.Checked Then
            ObjSelectVertBool = True
        Else
            ObjSelectVertBool = False
        End If

        If CHK_Select.CheckState() = System.Windows.Forms.CheckState.Unchecked Then
            ObjSelectType = ObjSelectEnum.ObjSelectAll
        Else
            ObjSelectType = ObjSelectEnum.ObjSelectWorkspaceSelected
        End If

        ' At least one direction must be ticked, or the action would do nothing.
        If VertChecked = False And ObjSelectVertBool = False Then
            If ScaleFlipType = 0 Then
                ErrMessage = "Neither horizontal or vertical are selected for scaling. No scaling performed."
            Else
                ErrMessage = "Neither horizontal or vertical are selected for flipping. No flipping performed."
            End If
            MsgBox(ErrMessage, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If


        ' The count check applies only when acting on the selection; acting on all objects needs
        ' no selection.
        If CHK_Select.CheckState() = System.Windows.Forms.CheckState.Checked AndAlso (NumberSelectedJunctions = 0 And NumberSelectedPipes = 0 And NumberSelectedAnnotations = 0) Then
            If ScaleFlipType = 0 Then
                ErrMessage = "No pipes, junctions or annotations are selected for scaling. No scaling performed."
            Else
                ErrMessage = "No pipes, junctions or annotations are selected for scaling. No flipping performed."
            End If
            MsgBox(ErrMessage, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        ErrorBool = False
        ' If UserCancelCheck returns True, the form takes the same exit as the Cancel button and
        ' changes nothing.
        If UserCancelCheck(ErrorBool) Then
            BTN_Cancel_Click(BTN_Cancel, New System.EventArgs())
            Exit Sub
        End If

        ErrorBool = False
        ' Each Fill call gets the same ObjSelectType, so the three arrays and counts come from the
        ' same choice of all or selected objects.
        Call FillPipeArray(ObjSelectType, SelectedPipeArr, NumSelectedPipes, ErrorBool, -1)
        ErrorBool = False
        Call FillJctArray(ObjSelectType, SelectedJctArr, NumSelectedJcts, ErrorBool, -1, 0)
        Call FillAnnotArray(ObjSelectType, SelectedAnnotArr, NumSelectedAnnots)
        ErrorBool = False
        ' The follow-up steps and closing happen only when ScaleFlipWorkspace returns True;
        ' otherwise the dialog stays open.
        If ScaleFlipWorkspace(CHK_Select.Checked, ScaleFlipType, VertChecked, ObjSelectVertBool, SelectedPipeArr, NumSelectedPipes, SelectedJctArr, NumSelectedJcts, SelectedAnnotArr, NumSelectedAnnots, ErrorBool, zoom_factor) = True Then
            Call AutoConnectAll(True)
            Call ModelChangeEffect(-1, False, False)
            FORMWorkspace.SaveLastViewFlag = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.Close()
        End If
    End Sub
	
	Private Sub ScaleWSForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' set appropriate controls to system fonts
        SetFonts(Me)

        ' now do the rest
        Cancelled = False

        ' Defaults are flip, both directions, selected objects only; if this changes the radio
        ' button, its CheckedChanged handler sets the labels and disables the scale controls.
        OPT_Action_Flip.Checked = True
        CHK_Horiz.Checked = True
        CHK_Vert.Checked = True
        CHK_Select.Checked = True

    End Sub

    Private Sub OPT_Action_Flip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Action_Flip.CheckedChanged
        CHK_Horiz.Text = "Flip &Horizontal"
        CHK_Vert.Text = "Flip &Vertical"
        LBL_Scale.Enabled = False
        TrackBar1.Enabled = False
        TextBox1.Enabled = False
        IMG_ScaleHorizontal.Visible = False
        IMG_ScaleVertical.Visible = False
        IMG_FlipHorizontal.Visible = True
        IMG_FlipVertical.Visible = True
    End Sub

    Private Sub OPT_Action_Scale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Action_Scale.CheckedChanged
        CHK_Horiz.Text = "Scale &Horizontal"
        CHK_Vert.Text = "Scale &Vertical"
        LBL_Scale.Enabled = True
        TrackBar1.Enabled = True
        TextBox1.Enabled = True
        IMG_ScaleHorizontal.Visible = True
        IMG_ScaleVertical.Visible = True
        IMG_FlipHorizontal.Visible = False
        IMG_FlipVertical.Visible = False
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' Snaps to a multiple of 5 by integer division, e.g. 23 becomes 20; a value below 5 is
        ' raised to 5, so 3 gives 5.
        TrackBar1.Value = (TrackBar1.Value \ 5) * 5

        If TrackBar1.Value < 5 Then
            TrackBar1.Value = 5
        End If
        TextBox1.Text = CStr(TrackBar1.Value)
    End Sub

    ''' <summary>
    ''' Rewrites the text as a whole number, e.g. "12.7" becomes "13"; anything non-numeric or
    ''' outside 5 to 400 becomes "100". The slider then takes this value, which need not be a
    ''' multiple of 5.
    ''' </summary>
    Public Sub CheckScale()
        If IsNumeric(TextBox1.Text) Then
            TextBox1.Text = CStr(CInt(TextBox1.Text))
            If CInt(TextBox1.Text) < 5 Or CInt(TextBox1.Text) > 400 Then
                TextBox1.Text = "100"
            End If
        Else
            TextBox1.Text = "100"
        End If
        ' update the slider
        TrackBar1.Value = CInt(TextBox1.Text)
    End Sub

End Class
