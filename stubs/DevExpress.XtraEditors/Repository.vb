' Stand-in for DevExpress.XtraEditors.Repository: editor settings (RepositoryItem*) shared by an editor, a bar item or a tree-list column.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors.Repository

    Public Enum ScrollThumbStyle
        Rectangle
        ArrowDownRight
    End Enum

    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler
        ''' <summary>Raised when a setting an owning editor shows has changed.</summary>
        Friend Event PropertiesChanged As EventHandler

        Public Property Name As String = ""
        Public Property AutoHeight As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property NullText As String = ""
        Public Property BorderStyle As BorderStyles
        Public Property AllowFocused As Boolean = True
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceReadOnly As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel

        Friend Sub OnPropertiesChanged()
            RaiseEvent PropertiesChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Asks EditValueChanging; True when the change may go ahead.</summary>
        Friend Function RaiseEditValueChanging(sender As Object, oldValue As Object, newValue As Object) As Boolean
            Dim e As New ChangingEventArgs(oldValue, newValue)
            RaiseEvent EditValueChanging(sender, e)
            Return Not e.Cancel
        End Function

        Friend Sub RaiseEditValueChanged(sender As Object)
            RaiseEvent EditValueChanged(sender, EventArgs.Empty)
        End Sub

        ''' <summary>A WinForms editor for these settings (bars and tree lists host it).</summary>
        Friend Overridable Function CreateEditor() As Control
            Return New TextBox With {.ReadOnly = [ReadOnly]}
        End Function

        ''' <summary>The text a value shows in a cell.</summary>
        Friend Overridable Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse value Is DBNull.Value Then Return NullText
            Return value.ToString()
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            OnPropertiesChanged()
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
        Public Property NullValuePrompt As String = ""
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit
        Public Event ButtonPressed As ButtonPressedEventHandler
        Public ReadOnly Property Buttons As New EditorButtonCollection
        Public Property TextEditStyle As TextEditStyles

        Friend Sub RaiseButtonPressed(sender As Object, button As EditorButton)
            RaiseEvent ButtonPressed(sender, New ButtonPressedEventArgs(button))
        End Sub
    End Class

    ''' <summary>
    ''' This stub adds nothing to the button edit, unlike DevExpress, whose hyperlink item has link
    ''' settings and an OpenLink event raised when the link is followed.
    ''' </summary>
    Public Class RepositoryItemHyperLinkEdit
        Inherits RepositoryItemButtonEdit
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemButtonEdit
        Public Event Closed As ClosedEventHandler
        Public Event DrawItem As ListBoxDrawItemEventHandler
        Public ReadOnly Property Items As New ComboBoxItemCollection(Me)
        Public Property ImmediatePopup As Boolean

        ''' <summary>
        ''' Closed always reports PopupCloseMode.Normal in this stub, whereas DevExpress passes how
        ''' the popup actually closed, such as Cancel, ButtonClick or CloseUpKey.
        ''' </summary>
        Friend Sub RaiseClosed(sender As Object)
            RaiseEvent Closed(sender, New ClosedEventArgs(PopupCloseMode.Normal))
        End Sub

        ''' <summary>Lets DrawItem paint an item; False when no handler did.</summary>
        Friend Function RaiseDrawItem(sender As Object, e As ListBoxDrawItemEventArgs) As Boolean
            RaiseEvent DrawItem(sender, e)
            Return e.Handled
        End Function

        Friend Overrides Function CreateEditor() As Control
            Dim c As New ComboBoxEdit
            c.Properties.Name = Name
            c.Properties.TextEditStyle = TextEditStyle
            c.Properties.Items.AddRange(Items.Cast(Of Object).ToArray())
            Return c
        End Function
    End Class

    Public Class ComboBoxItemCollection
        Inherits CollectionBase
        Private ReadOnly mOwner As RepositoryItem
        Friend Sub New(owner As RepositoryItem)
            mOwner = owner
        End Sub
        Public Function Add(item As Object) As Integer
            Dim i = List.Add(item)
            mOwner.OnPropertiesChanged()
            Return i
        End Function
        Public Sub AddRange(items As Object())
            For Each it In items
                List.Add(it)
            Next
            mOwner.OnPropertiesChanged()
        End Sub
        Public Shadows Sub Clear()
            List.Clear()
            mOwner.OnPropertiesChanged()
        End Sub
        Public Function IndexOf(item As Object) As Integer
            Return List.IndexOf(item)
        End Function
        Default Public Property Item(index As Integer) As Object
            Get
                Return List(index)
            End Get
            Set(value As Object)
                List(index) = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemImageComboBox
        Inherits RepositoryItemComboBox
        Public Property HtmlImages As Object
    End Class

    Public Class RepositoryItemImageEdit
        Inherits RepositoryItemButtonEdit
        Public Property Images As Object
    End Class

    Public Class RepositoryItemColorEdit
        Inherits RepositoryItemButtonEdit
        Public Event CustomDisplayText As CustomDisplayTextEventHandler
        Public Event BeforePopup As EventHandler
        Public Event Closed As ClosedEventHandler

        Friend Function RaiseCustomDisplayText(sender As Object, value As Object, text As String) As String
            Dim e As New CustomDisplayTextEventArgs(value, text)
            RaiseEvent CustomDisplayText(sender, e)
            Return e.DisplayText
        End Function

        Friend Sub RaiseBeforePopup(sender As Object)
            RaiseEvent BeforePopup(sender, EventArgs.Empty)
        End Sub

        Friend Sub RaiseClosed(sender As Object, mode As PopupCloseMode)
            RaiseEvent Closed(sender, New ClosedEventArgs(mode))
        End Sub

        Friend Overrides Function GetDisplayText(value As Object) As String
            If TypeOf value Is Color Then
                Dim c = CType(value, Color)
                Return If(c.IsNamedColor, c.Name, String.Format("{0}, {1}, {2}", c.R, c.G, c.B))
            End If
            Return MyBase.GetDisplayText(value)
        End Function

        Friend Overrides Function CreateEditor() As Control
            Dim c As New ColorEdit
            c.Properties.Name = Name
            Return c
        End Function
    End Class

    Public Class RepositoryItemColorPickEdit
        Inherits RepositoryItemColorEdit
        Public Property AutomaticColor As Color = Color.Black

        Friend Overrides Function CreateEditor() As Control
            Dim c As New ColorPickEdit
            c.Properties.Name = Name
            c.Properties.AutomaticColor = AutomaticColor
            Return c
        End Function
    End Class

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemButtonEdit
        Public ReadOnly Property Columns As New LookUpColumnInfoCollection
        Public Property BestFitMode As BestFitMode
        Public Property DataSource As Object
        Public Property DisplayMember As String = ""
        Public Property ValueMember As String = ""
        Public Property ShowFooter As Boolean = True
        Public Property ShowHeader As Boolean = True
        Public Property ShowLines As Boolean = True

        ' The DisplayMember text of the DataSource row whose ValueMember matches; "" when none does.
        Friend Overrides Function GetDisplayText(value As Object) As String
            Dim t As System.Data.DataTable = TryCast(DataSource, System.Data.DataTable)
            If t Is Nothing OrElse DisplayMember = "" OrElse ValueMember = "" Then Return MyBase.GetDisplayText(value)
            If value Is Nothing OrElse value Is DBNull.Value Then Return ""
            For Each r As System.Data.DataRow In t.Rows
                If r(ValueMember) IsNot DBNull.Value AndAlso r(ValueMember).ToString() = value.ToString() Then Return r(DisplayMember).ToString()
            Next
            Return ""
        End Function

        Friend Overrides Function CreateEditor() As Control
            Dim c As New LookUpComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .DisplayMember = DisplayMember, .ValueMember = ValueMember}
            If DataSource IsNot Nothing Then c.DataSource = DataSource
            Return c
        End Function
    End Class

    ' The in-place editor of a lookup: its EditValue is the ValueMember of the row chosen, as the
    ' cell holds it; a value given before the list is bound is chosen once it is.
    Friend Class LookUpComboBox
        Inherits ComboBox

        Private mValue As Object

        Public Property EditValue As Object
            Get
                Return If(SelectedValue, mValue)
            End Get
            Set(value As Object)
                mValue = value
                If value IsNot Nothing AndAlso DataManager IsNot Nothing Then SelectedValue = value
            End Set
        End Property

        Protected Overrides Sub OnBindingContextChanged(e As EventArgs)
            MyBase.OnBindingContextChanged(e)
            If mValue IsNot Nothing AndAlso DataManager IsNot Nothing Then SelectedValue = mValue
        End Sub
    End Class

    Public Class CheckEditImageOptions
        Public Property ImageChecked As Image
        Public Property ImageUnchecked As Image
        Public Property ImageGrayed As Image
        Public Property ImageIndexChecked As Integer = -1
        Public Property ImageIndexUnchecked As Integer = -1
        Public Property ImageIndexGrayed As Integer = -1
        Public Property Images As Object
        Public Property SvgImageSize As Size

        ''' <summary>The image for a check state, from the images given directly or by index.</summary>
        Friend Function GetImage(state As CheckState) As Image
            Dim direct As Image = If(state = CheckState.Checked, ImageChecked, If(state = CheckState.Unchecked, ImageUnchecked, ImageGrayed))
            If direct IsNot Nothing Then Return direct
            Dim idx = If(state = CheckState.Checked, ImageIndexChecked, If(state = CheckState.Unchecked, ImageIndexUnchecked, ImageIndexGrayed))
            If idx < 0 Then Return Nothing
            Dim list As ImageList.ImageCollection = Nothing
            If TypeOf Images Is ImageCollection Then list = CType(Images, ImageCollection).Images
            If TypeOf Images Is ImageList Then list = CType(Images, ImageList).Images
            If list Is Nothing OrElse idx >= list.Count Then Return Nothing
            Return list(idx)
        End Function
    End Class

    Public Class CheckBoxOptions
        Public Property Style As CheckBoxStyle
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
        Public Event CheckedChanged As EventHandler
        Private mCaption As String = ""

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(value As String)
                mCaption = value
                OnPropertiesChanged()
            End Set
        End Property
        Public ReadOnly Property ImageOptions As New CheckEditImageOptions
        Public ReadOnly Property CheckBoxOptions As New CheckBoxOptions
        Public Property AllowGrayed As Boolean
        Public Property NullStyle As StyleIndeterminate
        Public Property GlyphAlignment As HorzAlignment

        Friend Sub RaiseCheckedChanged(sender As Object)
            RaiseEvent CheckedChanged(sender, EventArgs.Empty)
        End Sub

        Friend Overrides Function GetDisplayText(value As Object) As String
            Return ""
        End Function

        Friend Overrides Function CreateEditor() As Control
            Dim c As New CheckEdit
            c.Properties.Name = Name
            c.Properties.Caption = Caption
            Return c
        End Function
    End Class

    Public Class RepositoryItemToggleSwitch
        Inherits RepositoryItemCheckEdit
        Public Property OnText As String = "On"
        Public Property OffText As String = "Off"

        Friend Overrides Function CreateEditor() As Control
            Dim c As New ToggleSwitch
            c.Properties.Name = Name
            Return c
        End Function
    End Class

    Public Class RepositoryItemTrackBar
        Inherits RepositoryItem
        Public Event ValueChanged As EventHandler
        Private mMin As Integer, mMax As Integer = 10, mSmall As Integer = 1, mLarge As Integer = 5, mTick As Integer = 1

        Public Property Minimum As Integer
            Get
                Return mMin
            End Get
            Set(value As Integer)
                mMin = value
                OnPropertiesChanged()
            End Set
        End Property
        Public Property Maximum As Integer
            Get
                Return mMax
            End Get
            Set(value As Integer)
                mMax = value
                OnPropertiesChanged()
            End Set
        End Property
        Public Property SmallChange As Integer
            Get
                Return mSmall
            End Get
            Set(value As Integer)
                mSmall = value
                OnPropertiesChanged()
            End Set
        End Property
        Public Property LargeChange As Integer
            Get
                Return mLarge
            End Get
            Set(value As Integer)
                mLarge = value
                OnPropertiesChanged()
            End Set
        End Property
        Public Property TickFrequency As Integer
            Get
                Return mTick
            End Get
            Set(value As Integer)
                mTick = value
                OnPropertiesChanged()
            End Set
        End Property
        Public Property AutoSize As Boolean = True
        Public Property AllowMouseWheel As Boolean = True
        Public Property ScrollThumbStyle As ScrollThumbStyle
        Public ReadOnly Property LabelAppearance As New AppearanceObject

        Friend Sub RaiseValueChanged(sender As Object)
            RaiseEvent ValueChanged(sender, EventArgs.Empty)
        End Sub

        ''' <summary>An editor that follows these settings, later changes too, until it is disposed.</summary>
        Friend Overrides Function CreateEditor() As Control
            Dim t As New TrackBarControl
            t.Properties.Name = Name
            Dim follow As EventHandler = Sub(s, e)
                                             t.Properties.Minimum = Minimum
                                             t.Properties.Maximum = Maximum
                                             t.Properties.SmallChange = SmallChange
                                             t.Properties.LargeChange = LargeChange
                                             t.Properties.TickFrequency = TickFrequency
                                         End Sub
            follow(Me, EventArgs.Empty)
            AddHandler PropertiesChanged, follow
            AddHandler t.Disposed, Sub(s, e) RemoveHandler PropertiesChanged, follow
            Return t
        End Function
    End Class

    Public Class RepositoryItemZoomTrackBar
        Inherits RepositoryItemTrackBar
        Public Event ButtonPressed As ButtonPressedEventHandler
        Public Property Middle As Integer

        Friend Sub RaiseButtonPressed(sender As Object, button As EditorButton)
            RaiseEvent ButtonPressed(sender, New ButtonPressedEventArgs(button))
        End Sub
    End Class

    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem
        Public Property StartColor As Color = Color.Empty
        Public Property EndColor As Color = Color.Empty
        Public Property PercentView As Boolean = True
        Public Property Minimum As Integer
        Public Property Maximum As Integer = 100
    End Class

    Public Class RepositoryItemMarqueeProgressBar
        Inherits RepositoryItemProgressBar
        Public Property Paused As Boolean

        Friend Overrides Function CreateEditor() As Control
            Return New ProgressBar With {.Style = ProgressBarStyle.Marquee}
        End Function
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Public Property HtmlImages As Object

        Friend Overrides Function CreateEditor() As Control
            Return New PictureBox With {.SizeMode = PictureBoxSizeMode.Zoom}
        End Function
    End Class

    Public Class OpenHyperlinkEventArgs
        Inherits EventArgs
        Public Sub New(link As String)
            Me.Link = link
        End Sub
        Public ReadOnly Property Link As String
        Public Property Handled As Boolean
    End Class

    Public Delegate Sub OpenHyperlinkEventHandler(sender As Object, e As OpenHyperlinkEventArgs)

    Public Class RepositoryItemHypertextLabel
        Inherits RepositoryItem
        Public Event OpenHyperlink As OpenHyperlinkEventHandler
        Public Event DoubleClick As EventHandler
        Public Event MouseUp As MouseEventHandler

        Friend Function RaiseOpenHyperlink(sender As Object, link As String) As Boolean
            Dim e As New OpenHyperlinkEventArgs(link)
            RaiseEvent OpenHyperlink(sender, e)
            Return e.Handled
        End Function

        Friend Sub RaiseDoubleClick(sender As Object)
            RaiseEvent DoubleClick(sender, EventArgs.Empty)
        End Sub

        Friend Sub RaiseMouseUp(sender As Object, e As MouseEventArgs)
            RaiseEvent MouseUp(sender, e)
        End Sub

        Friend Overrides Function GetDisplayText(value As Object) As String
            Return ToolTipTextStrip(MyBase.GetDisplayText(value))
        End Function

        Private Shared Function ToolTipTextStrip(s As String) As String
            Return System.Text.RegularExpressions.Regex.Replace(s, "<[^>]*>", "")
        End Function
    End Class

    Public Class RepositoryItemSearchControl
        Inherits RepositoryItemButtonEdit
    End Class

    Public Class ClearButton
        Inherits EditorButton
        Public Sub New()
            MyBase.New(ButtonPredefines.Clear)
        End Sub
    End Class

    Public Class SearchButton
        Inherits EditorButton
        Public Sub New()
            MyBase.New(ButtonPredefines.Search)
        End Sub
        Public Sub New(caption As String, width As Integer, enabled As Boolean, visible As Boolean, imageOptions As EditorButtonImageOptions,
                       isLeft As Boolean, shortcut As KeyShortcut, appearance As AppearanceObject, toolTip As String, tag As Object,
                       superTip As SuperToolTip, enableImageTransparency As Boolean)
            MyBase.New(ButtonPredefines.Search, caption, width, enabled, visible, isLeft, imageOptions, shortcut, appearance,
                       Nothing, Nothing, Nothing, toolTip, tag, superTip, ToolTipAnchor.Default)
        End Sub
    End Class

End Namespace
