' Shows a dialog for picking a junction icon, with its rotation and colour, from a strip of
' buttons, one per icon number that yields an image. Callers set IconJctType, and optionally
' IconIdx, IconColor and IconRotation, then call LoadIcons to fill ts_Icons. SetChecked then marks
' the button whose Tag matches IconIdx. Clicking an icon, a preset button, a colour swatch or
' rotate rewrites those properties and rebuilds the strip through LoadIcons. The shared flag
' IconFormXpand carries the colour panel's open state from one showing of the form to the next.
Imports Northwoods.Go
Imports Northwoods.Go.Draw
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports System.Drawing.Drawing2D


Friend Class IconForm

    Public Property IconJctType As Integer

    Public Property IconIdx As String
    Public Property IconColor As System.Drawing.Color

    Private Sub BTN_AppDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Selects by position in the strip, not by Tag, so the item at AFTDefaultIcon - 1 is the
        ' default icon only when every lower icon number produced an image.
        TSIconClick(ts_Icons, New ToolStripItemClickedEventArgs(ts_Icons.Items(COMPDATA.ToolboxData(IconJctType).AFTDefaultIcon - 1)))
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub


    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub IconForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Load reads IconFormXpand to decide whether the colour panel starts open the next time
        ' the form is shown.
        IconFormXpand = tbColorPick.Checked
    End Sub

    Private Sub IconForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    ''' <summary>
    ''' Stays False until Load ends, so colour changes before then only store IconColor and do not
    ''' rebuild the strip.
    ''' </summary>
    Private mLoadOK As Boolean = False
    Private Sub IconForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ToolStrip1.Renderer = New TSRenderer
        CommonControls.SetFonts(Me)
        ' The classic icon style has no colour choice, so every colour control is hidden and the
        ' picker is unchecked whatever IconFormXpand holds.
        If COMPDATA.WorkspacePref.JctIconStyle = COMPDATA.JctIconStyleEnum.jcticonstyleClassic Then
            tbColor.Visible = False
            tbColorPick.Visible = False
            tbc1.Visible = False
            tbc2.Visible = False
            tbc3.Visible = False
            tbc4.Visible = False
            tbc5.Visible = False
            tbc6.Visible = False
            tbc7.Visible = False
            tbc8.Visible = False
            tbColorPick.Checked = False
            Me.Height = 202
            tbColor.Visible = False
        ElseIf IconFormXpand = True Then
            tbColorPick.Checked = True
            tbColor.Visible = True
        Else
            tbColorPick.Checked = False
            tbColor.Visible = False

        End If
        ' Runs after every branch, so the client height fits whichever controls are left visible;
        ' it replaces the height set in the classic branch.
        SetHeight()
        tbApp.Text = AFTAppName & " Default"


        mLoadOK = True


    End Sub
    ''' <summary>
    ''' Stacks the heights of the visible direct children of the form into the client height,
    ''' counting tbColor 20 pixels short. For example, a 25-pixel strip plus a visible 60-pixel
    ''' tbColor gives 25 + 40 = 65.
    ''' </summary>
    Sub SetHeight()
        Dim mHeight As Integer
        For Each ctl As Control In Me.Controls
            If ctl.Visible Then
                If ctl Is tbColor Then
                    mHeight += (ctl.Height - 20)
                Else
                    mHeight += ctl.Height
                End If
            End If
        Next
        Me.ClientSize = New Size(Me.ClientSize.Width, mHeight)
    End Sub


    Public Property IconRotation As RotateFlipType = RotateFlipType.RotateNoneFlipNone

    ''' <summary>
    ''' Icon numbers that produced an image on the first load. Later loads try only these instead of
    ''' probing 1 to 99 again.
    ''' </summary>
    Dim mKeys As New List(Of String)

    Public Sub LoadIcons()
        Dim i As Integer = 0
        Me.ts_Icons.Items.Clear()
        ' For an undefined junction type the strip is left empty and SetChecked is not called.
        If Me.IconJctType = JunctionTypeEnum.jtUndefined Then

        Else
            If mKeys.Count = 0 Then
                ' The first load probes icon numbers 1 to 99. A number is kept only when
                ' GetJunctionIcon returns an image without throwing; any exception just drops that
                ' number.
                For n = 1 To 99
                    Try
                        Dim mSTB As New ToolStripButton
                        mSTB.Image = GetJunctionIcon(Me.IconJctType, n, Me.IconRotation, IconColor, True)
                        ' Tag holds the icon number as an Integer here but as a String in the
                        ' cached path. SetChecked compares Tag.ToString, so both forms match
                        ' IconIdx.
                        mSTB.Tag = n
                        mSTB.ToolTipText = CType(n, String)
                        mSTB.DisplayStyle = ToolStripItemDisplayStyle.Image
                        mSTB.Padding = New Padding(2)
                        If Not mSTB.Image Is Nothing Then
                            ' Text records the button's position in the strip, which can differ
                            ' from its icon number once numbers are skipped.
                            mSTB.Text = i
                            Me.ts_Icons.Items.Add(mSTB)
                            Me.mKeys.Add(n.ToString)
                            i += 1
                        End If
                    Catch ex As Exception

                    End Try
                Next
            Else
                For n = 0 To mKeys.Count - 1
                    Try
                        Dim mSTB As New ToolStripButton
                        ' Rebuilds from the cached numbers with the current rotation and colour. A
                        ' number cached once stays in the list even if it later yields no image.
                        mSTB.Image = GetJunctionIcon(Me.IconJctType, CType(Me.mKeys(n), Integer), Me.IconRotation, IconColor, True)
                        mSTB.Tag = Me.mKeys(n)
                        mSTB.ToolTipText = Me.mKeys(n)
                        mSTB.DisplayStyle = ToolStripItemDisplayStyle.Image
                        mSTB.ImageTransparentColor = Color.FromArgb(255, 174, 201)
                        mSTB.Padding = New Padding(2)
                        If Not mSTB.Image Is Nothing Then
                            mSTB.Text = i
                            Me.ts_Icons.Items.Add(mSTB)
                            i += 1
                        End If
                    Catch ex As Exception

                    End Try
                Next
            End If
            SetChecked()
        End If
    End Sub
    Private Sub TSIconClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts_Icons.ItemClicked
        SetChecked(e.ClickedItem)
    End Sub
    ''' <summary>
    ''' Requires every strip item to be a ToolStripButton, which LoadIcons ensures. IconIdx takes
    ''' the clicked button's Tag as text.
    ''' </summary>
    Public Sub SetChecked(ByVal tsb As ToolStripButton)
        For Each mtsb As ToolStripButton In ts_Icons.Items
            mtsb.Checked = False
        Next
        tsb.Checked = True
        IconIdx = tsb.Tag.ToString
    End Sub
    ''' <summary>
    ''' Checks the button whose Tag text equals IconIdx. For example, IconIdx "7" checks the button
    ''' tagged 7. If nothing matches, such as "50", the first button is checked but IconIdx keeps
    ''' "50". An empty strip has no item 0 to check.
    ''' </summary>
    Public Sub SetChecked()
        Dim mHasFound As Boolean
        Dim i As Integer = 0
        For Each mtsb As ToolStripButton In ts_Icons.Items
            mtsb.Checked = False
            If IconIdx = mtsb.Tag.ToString Then
                mtsb.Checked = True
                mHasFound = True
            End If
            i += 1

        Next
        If mHasFound = False Then
            CType(ts_Icons.Items(0), ToolStripButton).Checked = True
        End If
    End Sub

    Public Sub RotateNext()
        ' Steps the rotation a quarter turn, 0 to 90 to 180 to 270 and back to 0. A rotation that
        ' includes a flip matches no case and is left unchanged.
        Select Case IconRotation
            Case RotateFlipType.RotateNoneFlipNone
                Me.IconRotation = RotateFlipType.Rotate90FlipNone
            Case RotateFlipType.Rotate90FlipNone
                Me.IconRotation = RotateFlipType.Rotate180FlipNone
            Case RotateFlipType.Rotate180FlipNone
                Me.IconRotation = RotateFlipType.Rotate270FlipNone
            Case RotateFlipType.Rotate270FlipNone
                Me.IconRotation = RotateFlipType.RotateNoneFlipNone
        End Select
        Try

        Catch ex As Exception

        End Try
        LoadIcons()
    End Sub

    Private Sub tbColor_ColorChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbColor.ColorChanged
        Try
            IconColor = tbColor.Color
            ' IconColor is the only value LoadIcons reads for colour, and this handler is what
            ' copies it from the picker.
            If mLoadOK = True Then LoadIcons()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub tbRotate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRotate.Click
        ' JunctionImages decides the next rotation from the junction type and the current icon, so
        ' IconIdx must parse as an Integer here.
        Me.IconRotation = JunctionImages.GetNextRotation(Me.IconJctType, CType(Me.IconIdx, Integer), Me.IconRotation)
        LoadIcons()
    End Sub

    Private Sub tbFlipVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.IconRotation = JunctionImages.GetNextRotation(Me.IconJctType, CType(Me.IconIdx, Integer), Me.IconRotation)
        LoadIcons()
    End Sub

    Private Sub tbFlipHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.IconRotation = JunctionImages.GetNextRotation(Me.IconJctType, CType(Me.IconIdx, Integer), Me.IconRotation)
        LoadIcons()
    End Sub

    Private Sub tbDefaultApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub tbColor_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub btnReset_Click(sender As Object, e As EventArgs)
        ' Yes is returned instead of OK or Cancel, so the caller can tell a reset apart from a
        ' choice.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub tbToolbar_Click(sender As Object, e As EventArgs)

    End Sub

    ' OK and Cancel: the callers keep the chosen icon only for OK.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub tbc1_Click(sender As Object, e As EventArgs) Handles tbc1.Click
        ' Each swatch copies its own BackColor into the picker and rebuilds the strip. IconColor
        ' changes only through tbColor_ColorChanged.
        Me.tbColor.Color = CType(sender, ToolStripButton).BackColor
        LoadIcons()
    End Sub
    Private Sub tbc2_Click(sender As Object, e As EventArgs) Handles tbc2.Click
        Me.tbColor.Color = CType(sender, ToolStripButton).BackColor
        LoadIcons()
    End Sub
    Private Sub tbc3_Click(sender As Object, e As EventArgs) Handles tbc3.Click
        Me.tbColor.Color = CType(sender, ToolStripButton).BackColor
        LoadIcons()
    End Sub
    Private Sub tbc4_Click(sender As Object, e As EventArgs) Handles tbc4.Click
        Me.tbColor.Color = CType(sender, ToolStripButton).BackColor
        LoadIcons()
    End Sub
    Private Sub ToolStripButton5_Click_1(sender As Object, e As EventArgs) Handles tbc5.Click
        Me.tbColor.Color = CType(sender, ToolStripButton).BackColor
        LoadIcons()
    End Sub
    Private Sub tbc6_Click(sender As Object, e As EventArgs) Handles tbc6.Click
        Me.tbColor.Color = CType(sender, ToolStripButton).BackColor
        LoadIcons()
    End Sub
    Private Sub tbc7_Click(sender As Object, e As EventArgs) Handles tbc7.Click
        Me.tbColor.Color = CType(sender, ToolStripButton).BackColor
        LoadIcons()
    End Sub
    Private Sub tbc8_Click(sender As Object, e As EventArgs) Handles tbc8.Click
        Me.tbColor.Color = CType(sender, ToolStripButton).BackColor
        LoadIcons()
    End Sub

    Private Sub ToolStripButton47_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripButton48_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub tbCur_Click(sender As Object, e As EventArgs) Handles tbCur.Click
        Dim mIdx As Integer = -1
        ' Loads the user's saved icon, colour and rotation for this junction type. LoadIcons then
        ' re-checks the matching button. The tbColor picker is not updated to the new colour.
        Me.IconIdx = COMPDATA.ToolboxData(Me.IconJctType).UserDefaultIcon
        Me.IconColor = COMPDATA.ToolboxData(Me.IconJctType).UserDefaultColor
        Me.IconRotation = COMPDATA.ToolboxData(Me.IconJctType).UserDefaultRotation
        Me.LoadIcons()
    End Sub

    Private Sub tbDefault_Click(sender As Object, e As EventArgs) Handles tbDefault.Click
        Dim mIdx As Integer = -1
        ' Same as tbCur_Click, but takes the RevertDefault values from ToolboxData.
        Me.IconIdx = COMPDATA.ToolboxData(Me.IconJctType).RevertDefaultIcon
        Me.IconColor = COMPDATA.ToolboxData(Me.IconJctType).RevertDefaultColor
        Me.IconRotation = COMPDATA.ToolboxData(Me.IconJctType).RevertDefaultRotation
        Me.LoadIcons()
    End Sub

    Private Sub tbApp_Click(sender As Object, e As EventArgs) Handles tbApp.Click
        Dim mIdx As Integer = -1
        ' Same as tbCur_Click, but takes the application's AFTDefault values, the preset that
        ' tbApp is labelled for in Load.
        Me.IconIdx = COMPDATA.ToolboxData(Me.IconJctType).AFTDefaultIcon
        Me.IconColor = COMPDATA.ToolboxData(Me.IconJctType).AFTDefaultColor
        Me.IconRotation = COMPDATA.ToolboxData(Me.IconJctType).AFTDefaultRotation
        Me.LoadIcons()
    End Sub

    Private Sub tbColor_DropDownOpened(sender As Object, e As EventArgs)

    End Sub

    Private Sub tbColor_Load(sender As Object, e As EventArgs) Handles tbColor.Load

    End Sub

    Private Sub tbColorPick_Click(sender As Object, e As EventArgs) Handles tbColorPick.Click
        ' The checked state is toggled in code here, and the stored value is what FormClosed saves
        ' to IconFormXpand.
        tbColorPick.Checked = Not tbColorPick.Checked
        If tbColorPick.Checked Then
            Me.tbColor.Visible = True
        Else
            Me.tbColor.Visible = False
        End If
        ' Resizes the form because showing or hiding tbColor changes the sum SetHeight computes.
        SetHeight()
    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        ' Closes without setting DialogResult, so the result is whatever Button2_Click has already
        ' set.
        Me.Close()

    End Sub

    Private Sub tbc1_GiveFeedback(sender As Object, e As GiveFeedbackEventArgs) Handles tbc1.GiveFeedback
    End Sub

    Private Sub tbc1_MouseHover(sender As Object, e As EventArgs) Handles tbc1.MouseHover

    End Sub
End Class
