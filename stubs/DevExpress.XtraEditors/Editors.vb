' Stand-in for the DevExpress XtraEditors controls, each over its WinForms twin, with Properties as the matching RepositoryItem.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>Hook of a control to its tool-tip controller (hints from SuperTip or ToolTip).</summary>
    Friend Class EditorToolTips
        Private ReadOnly mOwner As Control
        Private mController As ToolTipController
        Private mFallback As ToolTipController
        Private mSuperTip As SuperToolTip
        Private mToolTip As String = ""

        Friend Sub New(owner As Control)
            mOwner = owner
        End Sub

        Friend Property Controller As ToolTipController
            Get
                Return mController
            End Get
            Set(value As ToolTipController)
                If mController IsNot Nothing Then mController.Detach(mOwner)
                mController = value
                If mController IsNot Nothing Then mController.Attach(mOwner)
                Apply()
            End Set
        End Property

        Friend Property SuperTip As SuperToolTip
            Get
                Return mSuperTip
            End Get
            Set(value As SuperToolTip)
                mSuperTip = value
                Apply()
            End Set
        End Property

        Friend Property ToolTip As String
            Get
                Return mToolTip
            End Get
            Set(value As String)
                mToolTip = If(value, "")
                Apply()
            End Set
        End Property

        Private Sub Apply()
            Dim text = If(mSuperTip IsNot Nothing, mSuperTip.ToString(), mToolTip)
            Dim c = mController
            If c Is Nothing Then
                If mFallback Is Nothing Then mFallback = New ToolTipController
                c = mFallback
            End If
            c.SetHint(mOwner, text)
        End Sub
    End Class

    Public Class XtraUserControl
        Inherits UserControl
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
    End Class

    Public Class XtraScrollableControl
        Inherits Panel
        Public Sub New()
            AutoScroll = True
        End Sub
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            If Appearance.Options.UseBackColor AndAlso BackColor <> Appearance.BackColor Then BackColor = Appearance.BackColor
            MyBase.OnPaintBackground(e)
        End Sub
    End Class

    Public Class SimpleButton
        Inherits Button
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property ImageOptions As New ButtonsPanelControl.ButtonImageOptions
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
    End Class

    Public Class DropDownButton
        Inherits Button
        Public ReadOnly Property Appearance As New AppearanceObject
        ''' <summary>
        ''' DropDownControl is only stored here, and clicking this plain Button opens nothing in
        ''' this stub; in DevExpress the DropDownButton shows the assigned popup menu or control
        ''' when its drop-down arrow is clicked.
        ''' </summary>
        Public Property DropDownControl As Object
    End Class

    Public Class LabelControl
        Inherits Label
        Private mText As String = ""
        Private ReadOnly mTips As EditorToolTips

        Public Sub New()
            mTips = New EditorToolTips(Me)
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property AllowHtmlTextInToolTip As DefaultBoolean = DefaultBoolean.Default
        Private mAllowHtml As Boolean

        Public Property AllowHtmlString As Boolean
            Get
                Return mAllowHtml
            End Get
            Set(value As Boolean)
                mAllowHtml = value
                Text = mText
            End Set
        End Property
        Public Property AutoSizeMode As LabelAutoSizeMode
        Public Property LineOrientation As LabelLineOrientation
        Public Shadows Property BorderStyle As BorderStyles

        ''' <summary>The text as given; the label shows it without markup when AllowHtmlString is on.</summary>
        Public Shadows Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = If(value, "")
                ' With AllowHtmlString on, this stub only strips anything between angle brackets
                ' and shows the remaining plain text, so "<b>Save</b> now" displays as "Save now"
                ' with no bold; DevExpress instead renders the supported HTML-like tags as
                ' formatting.
                MyBase.Text = If(mAllowHtml, System.Text.RegularExpressions.Regex.Replace(mText, "<[^>]*>", ""), mText)
            End Set
        End Property

        Public Property ToolTipController As ToolTipController
            Get
                Return mTips.Controller
            End Get
            Set(value As ToolTipController)
                mTips.Controller = value
            End Set
        End Property

        Public Property SuperTip As SuperToolTip
            Get
                Return mTips.SuperTip
            End Get
            Set(value As SuperToolTip)
                mTips.SuperTip = value
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Appearance.Options.UseForeColor AndAlso ForeColor <> Appearance.ForeColor Then ForeColor = Appearance.ForeColor
            If Appearance.Options.UseFont AndAlso Not Font.Equals(Appearance.Font) Then Font = Appearance.Font
            If Appearance.Options.UseTextOptions Then
                Using b As New SolidBrush(ForeColor), sf = Appearance.TextOptions.GetStringFormat()
                    If Appearance.TextOptions.WordWrap <> WordWrap.Wrap Then sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoWrap
                    e.Graphics.DrawString(MyBase.Text, Font, b, ClientRectangle, sf)
                End Using
            Else
                MyBase.OnPaint(e)
            End If
        End Sub
    End Class

    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize

        Private ReadOnly mTips As EditorToolTips
        Private ReadOnly mButtonBar As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .FlowDirection = FlowDirection.RightToLeft, .WrapContents = False, .BackColor = Color.Transparent}

        Public Event CustomButtonClick As XtraBars.Docking2010.BaseButtonEventHandler

        Public Sub New()
            mTips = New EditorToolTips(Me)
            CustomHeaderButtons = New GroupBoxButtonCollection(Me)
        End Sub

        Public ReadOnly Property AppearanceCaption As New AppearanceObject
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        Public ReadOnly Property CustomHeaderButtons As GroupBoxButtonCollection
        Public Property CustomHeaderButtonsLocation As GroupElementLocation
        Public Property CaptionImage As Image
        Public ReadOnly Property CaptionImageOptions As New ButtonsPanelControl.ButtonImageOptions
        Public Property ShowCaption As Boolean = True
        Public Property BorderStyle As BorderStyles

        Public Property ToolTipController As ToolTipController
            Get
                Return mTips.Controller
            End Get
            Set(value As ToolTipController)
                mTips.Controller = value
            End Set
        End Property

        ''' <summary>Puts a small button in the caption line for each header button.</summary>
        Friend Sub RebuildButtons()
            mButtonBar.Controls.Clear()
            For Each hb As ButtonPanel.IBaseButton In CustomHeaderButtons
                Dim b As New Button With {.FlatStyle = FlatStyle.Flat, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Margin = New Padding(1, 0, 1, 0), .Tag = hb}
                b.FlatAppearance.BorderSize = 1
                If hb.Properties.Image IsNot Nothing Then
                    b.Image = hb.Properties.Image
                Else
                    b.Text = hb.Properties.Caption
                End If
                Dim target = hb
                AddHandler b.Click, Sub(s, e) RaiseEvent CustomButtonClick(Me, New XtraBars.Docking2010.BaseButtonEventArgs(target))
                mButtonBar.Controls.Add(b)
            Next
            If mButtonBar.Parent Is Nothing Then Controls.Add(mButtonBar)
            mButtonBar.Location = New Point(Math.Max(0, Width - mButtonBar.PreferredSize.Width - 6), 0)
            mButtonBar.BringToFront()
        End Sub

        ''' <summary>The content starts under the header buttons, which stand in the caption line.</summary>
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim r As Rectangle = MyBase.DisplayRectangle
                If mButtonBar Is Nothing OrElse mButtonBar.Parent Is Nothing Then Return r
                Dim top As Integer = Math.Max(r.Top, mButtonBar.PreferredSize.Height)
                Return Rectangle.FromLTRB(r.Left, top, r.Right, Math.Max(top, r.Bottom))
            End Get
        End Property

        ''' <summary>Keeps the header buttons at the caption line's right end.</summary>
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            mButtonBar.Location = New Point(Math.Max(0, Width - mButtonBar.PreferredSize.Width - 6), 0)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not ShowCaption Then
                e.Graphics.Clear(BackColor)
                Return
            End If
            If AppearanceCaption.Options.UseForeColor AndAlso ForeColor <> AppearanceCaption.ForeColor Then ForeColor = AppearanceCaption.ForeColor
            If AppearanceCaption.Options.UseFont AndAlso Not Font.Equals(AppearanceCaption.Font) Then Font = AppearanceCaption.Font
            MyBase.OnPaint(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class GroupBoxButtonCollection
        Inherits CollectionBase
        Private ReadOnly mOwner As GroupControl
        Friend Sub New(owner As GroupControl)
            mOwner = owner
        End Sub
        Public Sub AddRange(buttons As ButtonPanel.IBaseButton())
            For Each b In buttons
                List.Add(b)
            Next
            mOwner.RebuildButtons()
        End Sub
        Public Function Add(button As ButtonPanel.IBaseButton) As Integer
            Dim i = List.Add(button)
            mOwner.RebuildButtons()
            Return i
        End Function
        Default Public ReadOnly Property Item(index As Integer) As ButtonPanel.IBaseButton
            Get
                Return CType(List(index), ButtonPanel.IBaseButton)
            End Get
        End Property
    End Class

    Public Class CheckEdit
        Inherits CheckBox
        Private ReadOnly mTips As EditorToolTips
        Private mProperties As RepositoryItemCheckEdit

        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler

        Public Sub New()
            mTips = New EditorToolTips(Me)
            Properties = CreateProperties()
        End Sub

        Friend Overridable Function CreateProperties() As RepositoryItemCheckEdit
            Return New RepositoryItemCheckEdit
        End Function

        Public Property Properties As RepositoryItemCheckEdit
            Get
                Return mProperties
            End Get
            Friend Set(value As RepositoryItemCheckEdit)
                If mProperties IsNot Nothing Then RemoveHandler mProperties.PropertiesChanged, AddressOf OnPropertiesChanged
                mProperties = value
                AddHandler mProperties.PropertiesChanged, AddressOf OnPropertiesChanged
            End Set
        End Property

        Private Sub OnPropertiesChanged(sender As Object, e As EventArgs)
            If mProperties.Caption <> "" Then Text = mProperties.Caption
            ThreeState = mProperties.AllowGrayed
            Invalidate()
        End Sub

        Public Property EditValue As Object
            Get
                If CheckState = CheckState.Indeterminate Then Return Nothing
                Return Checked
            End Get
            Set(value As Object)
                If value Is Nothing OrElse value Is DBNull.Value Then
                    CheckState = If(mProperties.AllowGrayed, CheckState.Indeterminate, CheckState.Unchecked)
                Else
                    Checked = CBool(value)
                End If
            End Set
        End Property

        Public Property ToolTip As String
            Get
                Return mTips.ToolTip
            End Get
            Set(value As String)
                mTips.ToolTip = value
            End Set
        End Property

        Public Property SuperTip As SuperToolTip
            Get
                Return mTips.SuperTip
            End Get
            Set(value As SuperToolTip)
                mTips.SuperTip = value
            End Set
        End Property

        Public Property ToolTipController As ToolTipController
            Get
                Return mTips.Controller
            End Get
            Set(value As ToolTipController)
                mTips.Controller = value
            End Set
        End Property

        Public ReadOnly Property LookAndFeel As UserLookAndFeel
            Get
                Return mProperties.LookAndFeel
            End Get
        End Property

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            mProperties.RaiseCheckedChanged(Me)
            mProperties.RaiseEditValueChanged(Me)
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            If mProperties.ReadOnly Then Return
            Dim newValue As Object = Not Checked
            Dim args As New ChangingEventArgs(EditValue, newValue)
            RaiseEvent EditValueChanging(Me, args)
            If args.Cancel OrElse Not mProperties.RaiseEditValueChanging(Me, args.OldValue, newValue) Then Return
            MyBase.OnClick(e)
        End Sub

        ''' <summary>Draws the check images of ImageOptions in place of the box when given.</summary>
        Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
            Dim img = mProperties.ImageOptions.GetImage(CheckState)
            If img Is Nothing Then
                MyBase.OnPaint(pevent)
                Return
            End If
            pevent.Graphics.Clear(If(Parent IsNot Nothing, Parent.BackColor, BackColor))
            Dim y = (Height - img.Height) \ 2
            pevent.Graphics.DrawImage(img, 0, Math.Max(0, y), img.Width, img.Height)
            TextRenderer.DrawText(pevent.Graphics, Text, Font, New Rectangle(img.Width + 3, 0, Width - img.Width - 3, Height), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End Sub
    End Class

    Public Class ToggleSwitch
        Inherits CheckEdit

        Public Event Toggled As EventHandler

        Public Sub New()
            ' The switch is drawn as a push-style CheckBox whose caption swaps between OnText and
            ' OffText, unlike the DevExpress ToggleSwitch, which draws a sliding thumb beside its
            ' on/off text.
            Appearance = Windows.Forms.Appearance.Button
            UpdateText()
        End Sub

        Friend Overrides Function CreateProperties() As RepositoryItemCheckEdit
            Return New RepositoryItemToggleSwitch
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemToggleSwitch
            Get
                Return CType(MyBase.Properties, RepositoryItemToggleSwitch)
            End Get
        End Property

        Public Property IsOn As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property

        Private Sub UpdateText()
            Text = If(Checked, Properties.OnText, Properties.OffText)
        End Sub

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            UpdateText()
            MyBase.OnCheckedChanged(e)
            RaiseEvent Toggled(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class TrackBarControl
        Inherits TrackBar
        Implements ISupportInitialize

        Private ReadOnly mTips As EditorToolTips
        Private ReadOnly mProperties As New RepositoryItemTrackBar

        Public Event EditValueChanged As EventHandler

        Public Sub New()
            mTips = New EditorToolTips(Me)
            AddHandler mProperties.PropertiesChanged, AddressOf OnPropertiesChanged
            OnPropertiesChanged(Nothing, Nothing)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemTrackBar
            Get
                Return mProperties
            End Get
        End Property

        Private Sub OnPropertiesChanged(sender As Object, e As EventArgs)
            Minimum = Math.Min(mProperties.Minimum, mProperties.Maximum)
            Maximum = Math.Max(mProperties.Minimum, mProperties.Maximum)
            SmallChange = mProperties.SmallChange
            LargeChange = mProperties.LargeChange
            TickFrequency = Math.Max(1, mProperties.TickFrequency)
        End Sub

        Public Property EditValue As Object
            Get
                Return Value
            End Get
            Set(v As Object)
                If v Is Nothing OrElse v Is DBNull.Value Then Return
                Value = Math.Max(Minimum, Math.Min(Maximum, CInt(v)))
            End Set
        End Property

        Public Property SuperTip As SuperToolTip
            Get
                Return mTips.SuperTip
            End Get
            Set(value As SuperToolTip)
                mTips.SuperTip = value
            End Set
        End Property

        Public Property ToolTipController As ToolTipController
            Get
                Return mTips.Controller
            End Get
            Set(value As ToolTipController)
                mTips.Controller = value
            End Set
        End Property

        ' From the value's own event: Mono's track bar raises it when its value is set, without
        ' calling OnValueChanged.
        Private Sub TrackBarControl_ValueChanged(sender As Object, e As EventArgs) Handles Me.ValueChanged
            mProperties.RaiseValueChanged(Me)
            mProperties.RaiseEditValueChanged(Me)
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Public Shadows Sub BeginInit() Implements ISupportInitialize.BeginInit
            MyBase.BeginInit()
        End Sub

        Public Shadows Sub EndInit() Implements ISupportInitialize.EndInit
            MyBase.EndInit()
        End Sub
    End Class

    Public Class ProgressBarControl
        Inherits ProgressBar
        Public ReadOnly Property Properties As New RepositoryItemProgressBar

        Public Property Position As Integer
            Get
                Return Value
            End Get
            Set(v As Integer)
                Maximum = Math.Max(Properties.Maximum, Minimum)
                Value = Math.Max(Minimum, Math.Min(Maximum, v))
            End Set
        End Property

        Public Property EditValue As Object
            Get
                Return Value
            End Get
            Set(v As Object)
                If v IsNot Nothing AndAlso v IsNot DBNull.Value Then Position = CInt(v)
            End Set
        End Property
    End Class

    Public Class MarqueeProgressBarControl
        Inherits ProgressBar
        Public Sub New()
            Style = ProgressBarStyle.Marquee
        End Sub
        Public ReadOnly Property Properties As New RepositoryItemMarqueeProgressBar
    End Class

    Public Class ComboBoxEdit
        Inherits ComboBox
        Private ReadOnly mProperties As New RepositoryItemComboBox
        Private ReadOnly mTips As EditorToolTips

        Public Event EditValueChanged As EventHandler

        Public Sub New()
            mTips = New EditorToolTips(Me)
            AddHandler mProperties.PropertiesChanged, AddressOf OnPropertiesChanged
        End Sub

        Public ReadOnly Property Properties As RepositoryItemComboBox
            Get
                Return mProperties
            End Get
        End Property

        Private Sub OnPropertiesChanged(sender As Object, e As EventArgs)
            Dim keep = Text
            Items.Clear()
            For Each it In mProperties.Items
                Items.Add(it)
            Next
            DropDownStyle = If(mProperties.TextEditStyle = TextEditStyles.Standard, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
            If DropDownStyle = ComboBoxStyle.DropDown Then Text = keep
        End Sub

        Public Property EditValue As Object
            Get
                Return If(SelectedItem, CObj(Text))
            End Get
            Set(value As Object)
                Dim i = If(value Is Nothing, -1, Items.IndexOf(value))
                If i >= 0 Then
                    SelectedIndex = i
                ElseIf DropDownStyle = ComboBoxStyle.DropDown Then
                    Text = If(value Is Nothing, "", value.ToString())
                Else
                    SelectedIndex = -1
                End If
            End Set
        End Property

        Public Property SuperTip As SuperToolTip
            Get
                Return mTips.SuperTip
            End Get
            Set(value As SuperToolTip)
                mTips.SuperTip = value
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            mProperties.RaiseEditValueChanged(Me)
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnDropDownClosed(e As EventArgs)
            MyBase.OnDropDownClosed(e)
            mProperties.RaiseClosed(Me)
        End Sub
    End Class

    ''' <summary>A colour chooser: a flat button showing the colour that opens a colour dialog.</summary>
    Public Class ColorEdit
        Inherits Button
        Private mColor As Color = Color.Empty
        Private ReadOnly mTips As EditorToolTips
        Private mProperties As RepositoryItemColorEdit

        Public Event EditValueChanged As EventHandler
        Public Event Closed As ClosedEventHandler
        Public Event CustomDisplayText As CustomDisplayTextEventHandler

        Public Sub New()
            mTips = New EditorToolTips(Me)
            mProperties = CreateProperties()
            FlatStyle = FlatStyle.Flat
            TextAlign = ContentAlignment.MiddleRight
        End Sub

        Friend Overridable Function CreateProperties() As RepositoryItemColorEdit
            Return New RepositoryItemColorEdit
        End Function

        Public ReadOnly Property Properties As RepositoryItemColorEdit
            Get
                Return mProperties
            End Get
        End Property

        Public Property EditValue As Object
            Get
                Return mColor
            End Get
            Set(value As Object)
                Dim c As Color = Color.Empty
                If TypeOf value Is Color Then
                    c = CType(value, Color)
                ElseIf TypeOf value Is Integer Then
                    c = Color.FromArgb(CInt(value))
                ElseIf TypeOf value Is String AndAlso value <> "" Then
                    c = Color.FromName(CStr(value))
                End If
                If c = mColor Then Return
                mColor = c
                Invalidate()
                mProperties.RaiseEditValueChanged(Me)
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Color As Color
            Get
                Return mColor
            End Get
            Set(value As Color)
                EditValue = value
            End Set
        End Property

        Public Property SuperTip As SuperToolTip
            Get
                Return mTips.SuperTip
            End Get
            Set(value As SuperToolTip)
                mTips.SuperTip = value
            End Set
        End Property

        Public Property ToolTipController As ToolTipController
            Get
                Return mTips.Controller
            End Get
            Set(value As ToolTipController)
                mTips.Controller = value
            End Set
        End Property

        ''' <summary>Opens the colour dialog; the chosen colour becomes the edit value.</summary>
        Public Sub ShowPopup()
            mProperties.RaiseBeforePopup(Me)
            ' This stub opens the standard Windows colour dialog, unlike the DevExpress ColorEdit,
            ' whose drop-down shows its own colour palette popup. The result feeds back through
            ' EditValue, so only a changed colour raises EditValueChanged, and Closed reports
            ' Normal or Cancel from the dialog result.
            Using dlg As New ColorDialog With {.Color = mColor, .FullOpen = True}
                Dim ok = dlg.ShowDialog(FindForm()) = DialogResult.OK
                If ok Then EditValue = dlg.Color
                Dim mode = If(ok, PopupCloseMode.Normal, PopupCloseMode.Cancel)
                mProperties.RaiseClosed(Me, mode)
                RaiseEvent Closed(Me, New ClosedEventArgs(mode))
            End Using
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If Not mProperties.ReadOnly Then ShowPopup()
        End Sub

        Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
            MyBase.OnPaint(pevent)
            Dim g = pevent.Graphics
            Dim swatch As New Rectangle(3, 3, Math.Max(4, Height - 6), Math.Max(4, Height - 6))
            g.FillRectangle(SystemBrushes.Window, ClientRectangle)
            If mColor <> Color.Empty Then
                Using b As New SolidBrush(mColor)
                    g.FillRectangle(b, swatch)
                End Using
            End If
            g.DrawRectangle(SystemPens.ControlDark, swatch)
            Dim text = mProperties.GetDisplayText(mColor)
            Dim e As New CustomDisplayTextEventArgs(mColor, text)
            RaiseEvent CustomDisplayText(Me, e)
            text = mProperties.RaiseCustomDisplayText(Me, mColor, e.DisplayText)
            TextRenderer.DrawText(g, text, Font, New Rectangle(swatch.Right + 4, 0, Width - swatch.Right - 4, Height), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            g.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
        End Sub
    End Class

    Public Class ColorPickEdit
        Inherits ColorEdit

        Friend Overrides Function CreateProperties() As RepositoryItemColorEdit
            Return New RepositoryItemColorPickEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemColorPickEdit
            Get
                Return CType(MyBase.Properties, RepositoryItemColorPickEdit)
            End Get
        End Property
    End Class

    Public Class SearchControl
        Inherits TextBox
        Public ReadOnly Property Properties As New RepositoryItemSearchControl
        Public Property ShowToolTips As Boolean = True
        ''' <summary>
        ''' Client is only stored here, so typing into this TextBox filters nothing in this stub; in
        ''' DevExpress the search control applies its text as a find filter to the bound client
        ''' control.
        ''' </summary>
        Public Property Client As Object
    End Class

    ''' <summary>A horizontal line across the middle of the control.</summary>
    Public Class SeparatorControl
        Inherits Control
        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub
        Public Property LineColor As Color = Color.Gray
        Public Property LineThickness As Integer = 1
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using p As New Pen(LineColor, Math.Max(1, LineThickness))
                e.Graphics.DrawLine(p, Padding.Left, Height \ 2, Width - Padding.Right, Height \ 2)
            End Using
        End Sub
    End Class

    Public Class RangeControlRange
        Public Sub New()
        End Sub
        Public Sub New(minimum As Object, maximum As Object)
            Me.Minimum = minimum
            Me.Maximum = maximum
        End Sub
        Public Property Minimum As Object
        Public Property Maximum As Object
        Public Property Owner As RangeControl
    End Class

    ''' <summary>A bar showing the selected part of a range; dragging selects.</summary>
    Public Class RangeControl
        Inherits Control
        Implements ISupportInitialize

        Private mRange As New RangeControlRange(0.0, 1.0)

        Public Event RangeChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Client As Object
        Public Property VisibleRangeMaximumScaleFactor As Double = 1.0

        Public Property SelectedRange As RangeControlRange
            Get
                Return mRange
            End Get
            Set(value As RangeControlRange)
                mRange = If(value, New RangeControlRange(0.0, 1.0))
                mRange.Owner = Me
                Invalidate()
                RaiseEvent RangeChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            Dim mn = CDbl(If(mRange.Minimum, 0.0)), mx = CDbl(If(mRange.Maximum, 1.0))
            Dim lo = Math.Min(mn, mx), hi = Math.Max(mn, mx)
            Dim span = If(hi - lo = 0, 1.0, (hi - lo) * 1.2)
            ' The highlighted bar always covers the same fraction of the width, from Width*0.1/1.2
            ' to Width*1.1/1.2 (for Width 120, x 10 to 110), whatever SelectedRange holds, since
            ' lo, hi and span are not used for drawing; the DevExpress RangeControl draws the
            ' selection where the selected range lies within its client's range.
            Dim x0 = CInt(Width * 0.1 / 1.2), x1 = CInt(Width * 1.1 / 1.2)
            e.Graphics.FillRectangle(SystemBrushes.Highlight, x0, 2, Math.Max(1, x1 - x0), Height - 4)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>One side of a SplitContainerControl: a panel filling the split panel.</summary>
    Public Class SplitGroupPanel
        Inherits GroupControl
        Private ReadOnly mOwner As SplitContainerControl
        Private ReadOnly mIsFirst As Boolean

        Friend Sub New(owner As SplitContainerControl, isFirst As Boolean)
            mOwner = owner
            mIsFirst = isFirst
            Dock = DockStyle.Fill
            ShowCaption = False
        End Sub

        ''' <summary>With no caption the content fills the panel.</summary>
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return If(ShowCaption, MyBase.DisplayRectangle, ClientRectangle)
            End Get
        End Property

        Public Property MinSize As Integer
            Get
                Return If(mIsFirst, mOwner.Panel1MinSize, mOwner.Panel2MinSize)
            End Get
            Set(value As Integer)
                If mIsFirst Then mOwner.Panel1MinSize = value Else mOwner.Panel2MinSize = value
            End Set
        End Property
    End Class

    Public Class SplitContainerControl
        Inherits SplitContainer

        Private ReadOnly mPanel1 As SplitGroupPanel
        Private ReadOnly mPanel2 As SplitGroupPanel
        Private mCollapsePanel As SplitCollapsePanel

        Public Sub New()
            mPanel1 = New SplitGroupPanel(Me, True)
            mPanel2 = New SplitGroupPanel(Me, False)
            MyBase.Panel1.Controls.Add(mPanel1)
            MyBase.Panel2.Controls.Add(mPanel2)
            Orientation = Orientation.Vertical
            AddHandler mPanel1.ControlAdded, AddressOf GroupAdded
            AddHandler mPanel2.ControlAdded, AddressOf GroupAdded
        End Sub

        ''' <summary>A click on a header button of a group in the collapsed panel restores the panel, after
        ''' the group's own handlers (attached when the group was made) have run, as a click on the
        ''' DevExpress splitter restores it.</summary>
        Private Sub GroupAdded(sender As Object, e As ControlEventArgs)
            If Not TypeOf e.Control Is GroupControl Then Return
            AddHandler CType(e.Control, GroupControl).CustomButtonClick, Sub() If sender Is If(mCollapsePanel = SplitCollapsePanel.Panel1, mPanel1, mPanel2) Then Collapsed = False
        End Sub

        Public Shadows ReadOnly Property Panel1 As SplitGroupPanel
            Get
                Return mPanel1
            End Get
        End Property

        Public Shadows ReadOnly Property Panel2 As SplitGroupPanel
            Get
                Return mPanel2
            End Get
        End Property

        Public Property ShowCaption As Boolean

        ''' <summary>True when the panels sit side by side.</summary>
        Public Property Horizontal As Boolean
            Get
                Return Orientation = Orientation.Vertical
            End Get
            Set(value As Boolean)
                Orientation = If(value, Orientation.Vertical, Orientation.Horizontal)
            End Set
        End Property

        Private mPendingPosition As Integer = -1

        ''' <summary>The first panel's size; kept until the control has a size to put it in.</summary>
        Public Property SplitterPosition As Integer
            Get
                Return If(mPendingPosition >= 0, mPendingPosition, SplitterDistance)
            End Get
            Set(value As Integer)
                mPendingPosition = value
                ApplyPosition()
            End Set
        End Property

        Private Sub ApplyPosition()
            If mPendingPosition < 0 AndAlso Not Collapsed Then Return
            Dim size = If(Orientation = Orientation.Vertical, Width, Height)
            Dim most = size - SplitterWidth - Panel2MinSize
            If size <= 0 OrElse most < Panel1MinSize Then Return
            ' A collapsed panel shows at its MinSize; a position set meanwhile is kept for its restore.
            If Collapsed Then
                ' In this stub a collapsed panel keeps its MinSize (for example Panel1MinSize 25
                ' leaves the first panel 25 pixels wide), whereas the DevExpress
                ' SplitContainerControl hides the collapsed panel entirely. mPendingPosition is
                ' left untouched here, so ApplyPosition can apply it once Collapsed is set back to
                ' False.
                SplitterDistance = If(mCollapsePanel = SplitCollapsePanel.Panel1, Panel1MinSize, most)
                Return
            End If
            SplitterDistance = Math.Max(Panel1MinSize, Math.Min(most, mPendingPosition))
            mPendingPosition = -1
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            ApplyPosition()
        End Sub

        Public Property CollapsePanel As SplitCollapsePanel
            Get
                Return mCollapsePanel
            End Get
            Set(value As SplitCollapsePanel)
                mCollapsePanel = value
                ApplyPosition()
            End Set
        End Property

        Private mCollapsed As Boolean

        ''' <summary>Kept as set, so it also takes effect when CollapsePanel is set after it (as the designers do).
        ''' The collapsed panel shows at its MinSize.</summary>
        Public Property Collapsed As Boolean
            Get
                Return mCollapsed AndAlso mCollapsePanel <> SplitCollapsePanel.None
            End Get
            Set(value As Boolean)
                mCollapsed = value
                ApplyPosition()
            End Set
        End Property
    End Class

End Namespace
