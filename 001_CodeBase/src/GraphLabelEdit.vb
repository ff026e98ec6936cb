' A dialog that edits a chart text annotation in place, writing most control changes straight into
' CurrentLabel so the chart shows them at once. On load it takes a snapshot of the annotation's
' text, font, colors, border, alignment, connector style and shape kind into the Old fields, then
' fills the controls from the live annotation. The loaded flag stops the events raised while
' controls are filled from writing back. Cancel writes the snapshot back and, for a new
' annotation, also removes it from the graph. OK keeps the live changes and records the annotation
' in Graph.LastAnnotation.
Imports DevExpress.XtraCharts

Public Class GraphLabelEdit

    ''' <summary>
    ''' Read in Load with no null check, so it must be assigned before the form is shown. It is set
    ''' to Nothing after a delete, or after a cancel on a new annotation.
    ''' </summary>
    Public Property CurrentLabel() As DevExpress.XtraCharts.TextAnnotation
    ''' <summary>
    ''' When True, Delete is hidden and Cancel removes the annotation from the chart instead of only
    ''' restoring it.
    ''' </summary>
    Public Property IsNew() As Boolean
    ''' <summary>
    ''' The Old fields hold the state read in Load, and ResetLabel writes it back.
    ''' </summary>
    Dim OldFont As Font
    Dim oldtext As String = ""
    Dim OldBorderStyle As CustomBorder
    Dim OldBorderColor As System.Drawing.Color
    Dim OldBorderThickness As Integer
    Dim OldTextAlign As System.Drawing.StringAlignment
    Dim OldBackColor As System.Drawing.Color
    Dim OldForeColor As System.Drawing.Color
    Dim OldConnectorStyle As AnnotationConnectorStyle
    Dim OldShapeKind As ShapeKind
    ''' <summary>
    ''' Tracks the font picked in the dialog, so the font dialog and SaveLabel can use it apart from
    ''' the label.
    ''' </summary>
    Dim CurrentFont As Font
    ''' <summary>
    ''' Stays False while LoadLabel sets controls, so the combo and trackbar change handlers ignore
    ''' those programmatic changes.
    ''' </summary>
    Dim loaded As Boolean

    Private Sub GraphLabelEdit_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        BTN_AppDefaults.Text = Trim(AppName) & " &Default"
        ' Both combos are bound before LoadLabel runs, so their items exist when it selects the
        ' current values.
        cmbBorderStyle.BindEnum(GetType(ShapeKind))
        cmbConnectorStyle.BindEnum(GetType(AnnotationConnectorStyle))

        'enter initial text box values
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
        ' A new annotation has nothing to delete, and Cancel already removes it.
        If Me.IsNew = True Then
            cmdDelete.Visible = False
        End If
        LoadLabel()
    End Sub

    ''' <summary>
    ''' Copies the live annotation into the controls. Each color button's caption color comes from
    ''' IdealTextColor for its background so the text stays readable. Callers that reload set loaded
    ''' to False first, and it becomes True only at the end.
    ''' </summary>
    Sub LoadLabel()
        txtLabel.Text = CurrentLabel.Text
        txtLabel.Font = CurrentLabel.Font
        txtLabel.BackColor = CurrentLabel.BackColor
        txtLabel.ForeColor = CurrentLabel.TextColor
        SetAlignButtons()

        cmbBorderStyle.AFTListSetSelectedItem(CurrentLabel.ShapeKind, True)
        cmdBorderColor.BackColor = CurrentLabel.Border.Color
        cmdBorderColor.ForeColor = JunctionImages.IdealTextColor(CurrentLabel.Border.Color)
        cmdBackColor.BackColor = CurrentLabel.BackColor
        cmdBackColor.ForeColor = JunctionImages.IdealTextColor(CurrentLabel.BackColor)

        cmdTextColor.BackColor = CurrentLabel.TextColor
        cmdTextColor.ForeColor = JunctionImages.IdealTextColor(CurrentLabel.TextColor)
        tbBorderThick.Value = CurrentLabel.Border.Thickness

        cmbConnectorStyle.AFTListSetSelectedItem(CurrentLabel.ConnectorStyle, True)

        loaded = True
    End Sub

    ''' <summary>
    ''' All three buttons are cleared, then the one matching the current alignment is shaded. The
    ''' same alignment is applied to the text box so it previews the label's layout.
    ''' </summary>
    Sub SetAlignButtons()
        'run through align buttons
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

    ''' <summary>
    ''' Writes the text, font, border color and thickness from the controls back into the
    ''' annotation.
    ''' </summary>
    Sub SaveLabel()
        CurrentLabel.Text = txtLabel.Text
        CurrentLabel.Font = CurrentFont
        CurrentLabel.Border.Color = cmdBorderColor.BackColor
        CurrentLabel.Border.Thickness = tbBorderThick.Value
    End Sub

    ''' <summary>
    ''' If any setter throws, the properties after it in this list keep their current values. The
    ''' form is still reloaded so the controls match the annotation.
    ''' </summary>
    Sub ResetLabel()
        Try
            CurrentLabel.Text = oldtext
            CurrentLabel.Font = OldFont
            CurrentFont = OldFont
            CurrentLabel.Border.Color = OldBorderColor
            CurrentLabel.BackColor = OldBackColor
            CurrentLabel.Border.Thickness = OldBorderThickness
            CurrentLabel.TextColor = OldForeColor
            CurrentLabel.TextAlignment = OldTextAlign
            CurrentLabel.ConnectorStyle = OldConnectorStyle
            CurrentLabel.ShapeKind = OldShapeKind
        Catch ex As Exception
        End Try
        loaded = False
        LoadLabel()
    End Sub

    ''' <summary>
    ''' The edits are already on the annotation, so OK only records a new CGraphSetFormat.Annotation
    ''' built from it before closing.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Graph.LastAnnotation = New CGraphSetFormat.Annotation(CurrentLabel)

        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Restore comes first, so an existing annotation returns to its load-time state before any
        ' removal.
        ResetLabel()
        If IsNew = True Then
            FORMGraph.GRA_Data.Annotations.Remove(CurrentLabel)
            CurrentLabel = Nothing
        End If
        Me.Close()
    End Sub

    Private Sub txtLabel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLabel.KeyPress

    End Sub

    ''' <summary>
    ''' Copies the text on every key release, so the chart follows typing live.
    ''' </summary>
    Private Sub txtLabel_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLabel.KeyUp
        If loaded = False Then Exit Sub
        CurrentLabel.Text = txtLabel.Text
    End Sub

    ''' <summary>
    ''' The dialog starts from CurrentFont. On OK the font goes to the label, the tracker and the
    ''' text box, and any exception is shown in a message box.
    ''' </summary>
    Private Sub cmdFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont.Click
        Dim MyDialog As New FontDialog
        MyDialog.Font = CurrentFont

        Try
            If MyDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                CurrentLabel.Font = MyDialog.Font
                CurrentFont = MyDialog.Font
                txtLabel.Font = MyDialog.Font
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub cmbBorderStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBorderStyle.SelectedIndexChanged
        If loaded = False Then Exit Sub
        ' SelectedValue comes from the BindEnum binding and is assigned as a ShapeKind.
        CurrentLabel.ShapeKind = cmbBorderStyle.SelectedValue
    End Sub

    ''' <summary>
    ''' The dialog starts from the label's border color. On OK the label and the button swatch are
    ''' updated together.
    ''' </summary>
    Private Sub cmdBorderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBorderColor.Click
        Dim mydialog As New ColorDialog
        mydialog.Color = CurrentLabel.Border.Color
        If mydialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            CurrentLabel.Border.Color = mydialog.Color
            cmdBorderColor.BackColor = mydialog.Color
            cmdBorderColor.ForeColor = JunctionImages.IdealTextColor(mydialog.Color)
        End If

    End Sub

    ''' <summary>
    ''' Thickness is kept at 1 or more: a trackbar value of 0 gives a border thickness of 1, and 3
    ''' gives 3.
    ''' </summary>
    Private Sub tbBorderThick_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBorderThick.ValueChanged
        If loaded = False Then Exit Sub
        Try
            If tbBorderThick.Value < 1 Then
                CurrentLabel.Border.Thickness = 1
            Else
                CurrentLabel.Border.Thickness = tbBorderThick.Value
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The back color is also applied to the text box so the edit area previews the label.
    ''' </summary>
    Private Sub cmdBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackColor.Click
        Dim mydialog As New ColorDialog
        mydialog.Color = CurrentLabel.BackColor
        If mydialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            CurrentLabel.BackColor = mydialog.Color
            txtLabel.BackColor = mydialog.Color
            cmdBackColor.BackColor = mydialog.Color
            cmdBackColor.ForeColor = JunctionImages.IdealTextColor(mydialog.Color)
        End If
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResetLabel()
    End Sub

    ''' <summary>
    ''' Left alignment also switches on AutoSize. Center and right alignment do not.
    ''' </summary>
    Private Sub cmdAlignLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlignLeft.Click
        CurrentLabel.TextAlignment = StringAlignment.Near
        CurrentLabel.AutoSize = True
        SetAlignButtons()
    End Sub

    Private Sub cmdAlignCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlignCenter.Click
        CurrentLabel.TextAlignment = StringAlignment.Center

        SetAlignButtons()
    End Sub

    Private Sub cmdAlignRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlignRight.Click
        CurrentLabel.TextAlignment = StringAlignment.Far

        SetAlignButtons()
    End Sub

    ''' <summary>
    ''' The chosen text color is copied to the label, the text box and the swatch button.
    ''' </summary>
    Private Sub cmdTextColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTextColor.Click
        Dim mydialog As New ColorDialog
        mydialog.Color = CurrentLabel.TextColor
        If mydialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            CurrentLabel.TextColor = mydialog.Color
            txtLabel.ForeColor = mydialog.Color
            cmdTextColor.BackColor = mydialog.Color
            cmdTextColor.ForeColor = JunctionImages.IdealTextColor(mydialog.Color)
        End If
    End Sub

    ''' <summary>
    ''' Applies fixed defaults: the form's own font, a black border of thickness 1, a white
    ''' background, black text and centered alignment. Shape kind and connector style are left as
    ''' they are. The controls are then reloaded.
    ''' </summary>
    Sub DefaultLabel()
        CurrentLabel.Font = Me.Font
        CurrentLabel.Border.Color = Color.Black
        CurrentLabel.BackColor = Color.White
        CurrentLabel.Border.Thickness = 1
        CurrentLabel.TextColor = Color.Black
        CurrentLabel.TextAlignment = StringAlignment.Center
        loaded = False
        LoadLabel()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' Only after confirmation is the annotation removed from FORMGraph.GRA_Data.Annotations,
        ' and the form closes without a restore.
        If MsgBox("Are you sure you want to delete this annotation?", vbOKCancel, AFTAppName) = MsgBoxResult.Ok Then
            FORMGraph.GRA_Data.Annotations.Remove(CurrentLabel)
            CurrentLabel = Nothing
            Me.Close()
        End If
    End Sub

    Private Sub BTN_AppDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AppDefaults.Click
        DefaultLabel()
    End Sub

    Private Sub cmbConnectorStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbConnectorStyle.SelectedIndexChanged
        If loaded = False Then Exit Sub
        ' Ignored during loading. Otherwise SelectedValue is assigned directly as the connector
        ' style.
        CurrentLabel.ConnectorStyle = cmbConnectorStyle.SelectedValue
    End Sub

    Private Sub tbBorderThick_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBorderThick.Scroll

    End Sub
End Class
