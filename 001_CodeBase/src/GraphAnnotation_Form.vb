' Edits one chart text annotation in place: the caller sets CurrentLabel and IsNew before showing
' the form, and Load snapshots the annotation's original values and then fills the controls from
' it. Almost every control handler writes straight to CurrentLabel, so the chart changes while the
' user edits. Cancel restores the snapshot through ResetLabel and removes the annotation when it
' is new. The loaded flag, shared by LoadLabel and the handlers, stops control events from writing
' back while LoadLabel is filling the controls.
Imports Charts = DevExpress.XtraCharts

Friend Class GraphAnnotation_Form
    Friend Property CurrentLabel As Charts.TextAnnotation
    Friend Property IsNew As Boolean
    ''' <summary>
    ''' These Old fields are the snapshot taken in Load, and ResetLabel copies them back onto the
    ''' annotation.
    ''' </summary>
    Private OldFont As Font
    Dim oldtext As String = ""
    Dim OldBorderStyle As Charts.CustomBorder
    Dim OldBorderColor As Color
    Dim OldBorderThickness As Integer
    Dim OldTextAlign As StringAlignment
    Dim OldBackColor As Color
    Dim OldForeColor As Color
    Dim OldConnectorStyle As Charts.AnnotationConnectorStyle
    Dim OldShapeKind As Charts.ShapeKind

    ''' <summary>
    ''' Font last applied through the font dialog. It seeds the next dialog and follows OldFont on
    ''' reset.
    ''' </summary>
    Dim CurrentFont As Font
    ''' <summary>
    ''' False while controls are being filled, so change and key events ignore the values LoadLabel
    ''' assigns.
    ''' </summary>
    Dim loaded As Boolean

    Private Sub GraphLabelEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The EnterToCloseForm preference decides whether pressing Enter triggers OK.
        If GeneralPref.EnterToCloseForm Then
            AcceptButton = cmdOK
        Else
            AcceptButton = Nothing
        End If
        SetFonts(Me)

        ' The ampersand makes D the access key of the button caption.
        BTN_AppDefaults.Text = AppName.Trim & " &Default"

        ' The shape list is built from the ShapeKind enum, and LoadLabel and the change handler
        ' use this combo for ShapeKind.
        cmbBorderStyle.BindEnum(GetType(Charts.ShapeKind))
        cmbConnectorStyle.BindEnum(GetType(Charts.AnnotationConnectorStyle))


        ' Load reads CurrentLabel directly, so it must be set before the form is shown. The
        ' snapshot is taken before LoadLabel, while the annotation is still untouched.
        oldtext = CurrentLabel.Text
        OldTextAlign = CurrentLabel.TextAlignment
        OldFont = CurrentLabel.Font
        CurrentFont = CurrentLabel.Font

        OldBorderStyle = CurrentLabel.Border
        OldBorderColor = CurrentLabel.Border.Color
        OldBorderThickness = CurrentLabel.Border.Thickness
        OldBackColor = CurrentLabel.BackColor
        OldForeColor = CurrentLabel.TextColor
        OldConnectorStyle = CurrentLabel.ConnectorStyle
        OldShapeKind = CurrentLabel.ShapeKind

        ' A new annotation cannot be deleted here, because Cancel already removes it.
        If IsNew Then cmdDelete.Visible = False
        LoadLabel()

    End Sub

    ''' <summary>
    ''' Copies the annotation into the controls and sets loaded only at the end. Any selection or
    ''' trackbar events raised along the way therefore return early and do not write back.
    ''' </summary>
    Sub LoadLabel()
        txtLabel.Text = CurrentLabel.Text
        txtLabel.Font = CurrentLabel.Font
        txtLabel.BackColor = CurrentLabel.BackColor
        txtLabel.ForeColor = CurrentLabel.TextColor
        SetAlignButtons()
        cmbBorderStyle.AFTListSetSelectedItem(CurrentLabel.ShapeKind, True)
        cmdBorderColor.BackColor = CurrentLabel.Border.Color
        ' Each colour button shows its colour as BackColor, with a text colour derived from it by
        ' IdealTextColor.
        cmdBorderColor.ForeColor = JunctionImages.IdealTextColor(CurrentLabel.Border.Color)
        cmdBackColor.BackColor = CurrentLabel.BackColor
        cmdBackColor.ForeColor = JunctionImages.IdealTextColor(CurrentLabel.BackColor)
        cmdTextColor.BackColor = CurrentLabel.TextColor
        cmdTextColor.ForeColor = JunctionImages.IdealTextColor(CurrentLabel.TextColor)
        tbBorderThick.Value = CurrentLabel.Border.Thickness
        cmbConnectorStyle.AFTListSetSelectedItem(CurrentLabel.ConnectorStyle, True)

        loaded = True
    End Sub
    Sub SetAlignButtons()
        ' All three buttons are cleared first so that only the one matching the current alignment
        ' stays highlighted. Near maps to Left and Far to Right, so StringAlignment.Far gives a
        ' highlighted right button and right-aligned text.
        cmdAlignCenter.BackColor = SystemColors.Control
        cmdAlignLeft.BackColor = SystemColors.Control
        cmdAlignRight.BackColor = SystemColors.Control

        Select Case CurrentLabel.TextAlignment
            Case StringAlignment.Center
                cmdAlignCenter.BackColor = SystemColors.ScrollBar
                txtLabel.TextAlign = HorizontalAlignment.Center
            Case StringAlignment.Far
                cmdAlignRight.BackColor = SystemColors.ScrollBar
                txtLabel.TextAlign = HorizontalAlignment.Right
            Case StringAlignment.Near
                cmdAlignLeft.BackColor = SystemColors.ScrollBar
                txtLabel.TextAlign = HorizontalAlignment.Left
        End Select
    End Sub
    Sub SaveLabel()
        CurrentLabel.Text = txtLabel.Text
        CurrentLabel.Font = CurrentFont

        CurrentLabel.Border.Color = cmdBorderColor.BackColor
        CurrentLabel.Border.Thickness = tbBorderThick.Value
    End Sub
    ''' <summary>
    ''' Every property is restored inside one Try. An exception leaves the properties after the
    ''' failing assignment unrestored, and the controls are still reloaded from whatever the
    ''' annotation then holds.
    ''' </summary>
    Sub ResetLabel()
        Try
            CurrentLabel.Text = oldtext
            CurrentLabel.Border.Color = OldBorderColor
            CurrentLabel.BackColor = OldBackColor
            CurrentLabel.Border.Thickness = OldBorderThickness
            CurrentLabel.TextColor = OldForeColor
            CurrentLabel.TextAlignment = OldTextAlign
            CurrentLabel.ConnectorStyle = OldConnectorStyle
            CurrentLabel.ShapeKind = OldShapeKind
            CurrentLabel.Font = OldFont
            CurrentFont = OldFont
        Catch ex As Exception
        End Try
        ' Cleared so that reloading the controls does not re-apply their values through the
        ' handlers.
        loaded = False
        LoadLabel()
    End Sub
    ''' <summary>
    ''' Other edits are already applied to the annotation, so OK takes the text from the box and
    ''' records a copy in LastAnnotation.
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        CurrentLabel.Text = txtLabel.Text
        LastAnnotation = New CGraphSetFormat.Annotation(CurrentLabel)
        Me.Close()
    End Sub

    ''' <summary>
    ''' ResetLabel runs before a new annotation is removed from the graph. CurrentLabel is then set
    ''' to Nothing, so a caller reading it afterwards gets nothing back.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ResetLabel()
        If IsNew Then FORMGraph.GRA_Data.Annotations.Remove(CurrentLabel) : CurrentLabel = Nothing
        Me.Close()
    End Sub

    Private Sub txtLabel_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLabel.KeyPress
    End Sub

    ''' <summary>
    ''' The text is pushed to the annotation on every key release, so the chart follows typing
    ''' before OK.
    ''' </summary>
    Private Sub txtLabel_KeyUp(sender As Object, e As KeyEventArgs) Handles txtLabel.KeyUp
        If Not loaded Then Exit Sub
        CurrentLabel.Text = txtLabel.Text
    End Sub

    Private Sub cmdFont_Click(sender As Object, e As EventArgs) Handles cmdFont.Click
        Dim oDialog As New FontDialog
        ' The dialog opens with the last applied font rather than the label's current one. These
        ' are the same unless Reset or Defaults changed the label.
        oDialog.Font = CurrentFont

        Try
            If oDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                CurrentLabel.Font = oDialog.Font
                CurrentFont = oDialog.Font
                txtLabel.Font = oDialog.Font
            End If
        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' ShapeKind is taken from the selected value of the shape combo.
    ''' </summary>
    Private Sub cmbBorderStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBorderStyle.SelectedIndexChanged
        If Not loaded Then Exit Sub
        CurrentLabel.ShapeKind = cmbBorderStyle.SelectedValue
    End Sub

    Private Sub cmdBorderColor_Click(sender As Object, e As EventArgs) Handles cmdBorderColor.Click
        Dim c As New ColorDialog
        c.Color = CurrentLabel.Border.Color
        If c.ShowDialog() = DialogResult.OK Then
            CurrentLabel.Border.Color = c.Color
            cmdBorderColor.BackColor = c.Color
            cmdBorderColor.ForeColor = JunctionImages.IdealTextColor(c.Color)
        End If
    End Sub

    Private Sub tbBorderThick_ValueChanged(sender As Object, e As EventArgs) Handles tbBorderThick.ValueChanged
        If Not loaded Then Exit Sub
        Try
            ' The trackbar can go lower than the annotation accepts, so values below 1 are
            ' clamped. A value of 0 sets Thickness 1, while 3 sets 3.
            If tbBorderThick.Value < 1 Then
                CurrentLabel.Border.Thickness = 1
            Else
                CurrentLabel.Border.Thickness = tbBorderThick.Value
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdBackColor_Click(sender As Object, e As EventArgs) Handles cmdBackColor.Click
        Dim c As New ColorDialog
        c.Color = CurrentLabel.BackColor
        If c.ShowDialog() = DialogResult.OK Then
            CurrentLabel.BackColor = c.Color
            txtLabel.BackColor = c.Color
            cmdBackColor.BackColor = c.Color
            cmdBackColor.ForeColor = JunctionImages.IdealTextColor(c.Color)
        End If
    End Sub

    Private Sub cmdReset_Click(sender As Object, e As EventArgs)
        ResetLabel()
    End Sub

    Private Sub cmdAlignLeft_Click(sender As Object, e As EventArgs) Handles cmdAlignLeft.Click
        ' Only left alignment also turns on AutoSize. Centre and right leave it as it is.
        CurrentLabel.TextAlignment = StringAlignment.Near
        CurrentLabel.AutoSize = True
        SetAlignButtons()
    End Sub

    Private Sub cmdAlignCenter_Click(sender As Object, e As EventArgs) Handles cmdAlignCenter.Click
        CurrentLabel.TextAlignment = StringAlignment.Center
        SetAlignButtons()
    End Sub

    Private Sub cmdAlignRight_Click(sender As Object, e As EventArgs) Handles cmdAlignRight.Click
        CurrentLabel.TextAlignment = StringAlignment.Far
        SetAlignButtons()
    End Sub

    Private Sub cmdTextColor_Click(sender As Object, e As EventArgs) Handles cmdTextColor.Click
        Dim c As New ColorDialog
        c.Color = CurrentLabel.TextColor
        If c.ShowDialog() = DialogResult.OK Then
            CurrentLabel.TextColor = c.Color
            txtLabel.ForeColor = c.Color
            cmdTextColor.BackColor = c.Color
            cmdTextColor.ForeColor = JunctionImages.IdealTextColor(c.Color)

        End If
    End Sub
    ''' <summary>
    ''' Applies fixed defaults, using the form's own Font, black border and text, white background,
    ''' thickness 1 and centred text. ShapeKind and ConnectorStyle keep their current values, and
    ''' CurrentFont is not changed.
    ''' </summary>
    Sub DefaultLabel()


        CurrentLabel.Font = Font
        CurrentLabel.Border.Color = Color.Black
        CurrentLabel.BackColor = Color.White
        CurrentLabel.Border.Thickness = 1
        CurrentLabel.TextColor = Color.Black
        CurrentLabel.TextAlignment = StringAlignment.Center

        loaded = False
        LoadLabel()
    End Sub
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        ' The annotation is removed only after the user answers Yes. CurrentLabel is then cleared,
        ' just as Cancel does for a new annotation.
        If ShowMessage("Are you sure you want to delete this annotation?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, CType(-1, HelpSource.HelpEnum), MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
            GlobalDeclarations.FORMGraph.GRA_Data.Annotations.Remove(CurrentLabel) : CurrentLabel = Nothing
            Me.Close()
        End If
    End Sub

    Private Sub BTN_AppDefaults_Click(sender As Object, e As EventArgs) Handles BTN_AppDefaults.Click
        DefaultLabel()
    End Sub

    Private Sub cmbConnectorStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbConnectorStyle.SelectedIndexChanged
        If Not loaded Then Exit Sub
        ' Like the other combo handlers, this is skipped while loaded is False so that selecting
        ' during LoadLabel does not overwrite the annotation.
        CurrentLabel.ConnectorStyle = cmbConnectorStyle.SelectedValue
    End Sub

    Private Sub tbBorderThick_Scroll(sender As Object, e As EventArgs) Handles tbBorderThick.Scroll

    End Sub
End Class
