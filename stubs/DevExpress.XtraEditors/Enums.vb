' Stand-in for the DevExpress XtraEditors enums, event args and editor buttons.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports DevExpress.Utils

<Assembly: InternalsVisibleTo("DevExpress.XtraBars")>
<Assembly: InternalsVisibleTo("DevExpress.XtraTreeList")>
<Assembly: InternalsVisibleTo("DevExpress.XtraNavBar")>

Namespace DevExpress.XtraEditors.Controls

    Public Enum BorderStyles
        [Default]
        NoBorder
        Simple
        Flat
        HotFlat
        UltraFlat
        Style3D
        Office2003
    End Enum

    Public Enum ButtonPredefines
        Glyph
        Combo
        Ellipsis
        Delete
        OK
        Plus
        Minus
        Search
        Clear
    End Enum

    Public Enum CheckBoxStyle
        [Default]
        Standard
        Radio
        CheckBox
        SvgCheckBox1
        SvgCheckBox2
        SvgToggle1
        Custom
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
        HideTextEditor
    End Enum

    Public Enum StyleIndeterminate
        Inactive
        Grayed
        Unchecked
    End Enum

    Public Enum BestFitMode
        None
        BestFit
        BestFitResizePopup
    End Enum

    Public Class ChangingEventArgs
        Inherits CancelEventArgs
        Public Sub New(oldValue As Object, newValue As Object)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub
        Public ReadOnly Property OldValue As Object
        Public Property NewValue As Object
    End Class

    Public Delegate Sub ChangingEventHandler(sender As Object, e As ChangingEventArgs)

    Public Class ClosedEventArgs
        Inherits EventArgs
        Public Sub New(closeMode As PopupCloseMode)
            Me.CloseMode = closeMode
        End Sub
        Public ReadOnly Property CloseMode As PopupCloseMode
    End Class

    Public Delegate Sub ClosedEventHandler(sender As Object, e As ClosedEventArgs)

    Public Class CustomDisplayTextEventArgs
        Inherits EventArgs
        Public Sub New(value As Object, displayText As String)
            Me.Value = value
            Me.DisplayText = displayText
        End Sub
        Public ReadOnly Property Value As Object
        Public Property DisplayText As String
    End Class

    Public Delegate Sub CustomDisplayTextEventHandler(sender As Object, e As CustomDisplayTextEventArgs)

    Public Class EditorButtonImageOptions
        Public Property Image As Image
        Public Property SvgImage As Svg.SvgImage
        Public Property SvgImageSize As Size
    End Class

    Public Class EditorButton
        Public Sub New()
        End Sub

        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub

        ''' <summary>
        ''' The four appearance arguments and toolTipAnchor are ignored in this stub, unlike
        ''' DevExpress, where the button takes them into its own appearance and tooltip settings.
        ''' </summary>
        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean,
                       isLeft As Boolean, imageOptions As EditorButtonImageOptions, shortcut As KeyShortcut,
                       appearance As AppearanceObject, appearanceHovered As AppearanceObject, appearancePressed As AppearanceObject,
                       appearanceDisabled As AppearanceObject, toolTip As String, tag As Object, superTip As SuperToolTip,
                       toolTipAnchor As ToolTipAnchor)
            Me.Kind = kind
            Me.Caption = caption
            Me.Width = width
            Me.Enabled = enabled
            Me.Visible = visible
            Me.IsLeft = isLeft
            If imageOptions IsNot Nothing Then Me.ImageOptions = imageOptions
            Me.Shortcut = shortcut
            Me.ToolTip = toolTip
            Me.Tag = tag
            Me.SuperTip = superTip
        End Sub

        Public Property Kind As ButtonPredefines
        Public Property Caption As String = ""
        Public Property Width As Integer = -1
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property IsLeft As Boolean
        Public Property ImageOptions As New EditorButtonImageOptions
        Public Property Shortcut As KeyShortcut
        Public Property ToolTip As String = ""
        Public Property Tag As Object
        Public Property SuperTip As SuperToolTip
    End Class

    Public Class EditorButtonCollection
        Inherits CollectionBase
        Public Function Add(button As EditorButton) As Integer
            Return List.Add(button)
        End Function
        Public Sub AddRange(buttons As EditorButton())
            For Each b In buttons
                List.Add(b)
            Next
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As EditorButton
            Get
                Return CType(List(index), EditorButton)
            End Get
        End Property
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs
        Public Sub New(button As EditorButton)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As EditorButton
    End Class

    Public Delegate Sub ButtonPressedEventHandler(sender As Object, e As ButtonPressedEventArgs)

    Public Class LookUpColumnInfo
        Public Sub New()
        End Sub
        Public Sub New(fieldName As String, caption As String)
            Me.FieldName = fieldName
            Me.Caption = caption
        End Sub
        Public Sub New(fieldName As String, caption As String, width As Integer, formatType As FormatType, formatString As String,
                       visible As Boolean, alignment As HorzAlignment, sortOrder As Data.ColumnSortOrder, allowSort As DefaultBoolean)
            Me.New(fieldName, caption)
            Me.Width = width
            Me.FormatType = formatType
            Me.FormatString = formatString
            Me.Visible = visible
            Me.Alignment = alignment
            Me.SortOrder = sortOrder
            Me.AllowSort = allowSort
        End Sub
        Public Property FieldName As String
        Public Property Caption As String
        Public Property Width As Integer = 20
        Public Property FormatType As FormatType
        Public Property FormatString As String
        Public Property Visible As Boolean = True
        Public Property Alignment As HorzAlignment
        Public Property SortOrder As Data.ColumnSortOrder
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class LookUpColumnInfoCollection
        Inherits CollectionBase
        Public Sub AddRange(columns As LookUpColumnInfo())
            For Each c In columns
                List.Add(c)
            Next
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As LookUpColumnInfo
            Get
                Return CType(List(index), LookUpColumnInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' In this stub this is an empty PictureBox, without the Images collection and slide navigation
    ''' of the DevExpress ImageSlider.
    ''' </summary>
    Public Class ImageSlider
        Inherits PictureBox
    End Class

End Namespace

Namespace DevExpress.XtraEditors

    Public Enum PopupCloseMode
        Normal
        Cancel
        Immediate
        CloseUpKey
        ButtonClick
    End Enum

    Public Enum LabelAutoSizeMode
        [Default]
        None
        Horizontal
        Vertical
    End Enum

    Public Enum LabelLineOrientation
        [Default]
        Horizontal
        Vertical
    End Enum

    Public Enum SplitCollapsePanel
        None
        Panel1
        Panel2
    End Enum

    Public Class ListBoxDrawItemEventArgs
        Inherits EventArgs
        Public Sub New(graphics As Graphics, bounds As Rectangle, item As Object, index As Integer, state As DrawItemState)
            Me.Graphics = graphics
            Me.Bounds = bounds
            Me.Item = item
            Me.Index = index
            Me.State = state
        End Sub
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Item As Object
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property State As DrawItemState
        Public Property Handled As Boolean
    End Class

    Public Delegate Sub ListBoxDrawItemEventHandler(sender As Object, e As ListBoxDrawItemEventArgs)

    Public NotInheritable Class WindowsFormsSettings
        Public Shared Property AllowHoverAnimation As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class TileGroup
        Inherits Component
        Public Property Name As String
        Public Property Text As String
    End Class

    Public Class TextBoxMaskBox
        Inherits TextBox
    End Class

End Namespace

Namespace DevExpress.XtraEditors.ButtonPanel
    Public Enum ImageLocation
        [Default]
        AboveText
        BelowText
        BeforeText
        AfterText
    End Enum

    Public Class BaseButtonProperties
        Public Property Caption As String = ""
        Public Property Image As Image
        Public Property ToolTip As String = ""
        Public Property Tag As Object
        Public Property Checked As Boolean
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    Public Interface IBaseButton
        ReadOnly Property Properties As BaseButtonProperties
    End Interface
End Namespace

Namespace DevExpress.XtraEditors.ButtonsPanelControl
    Public Class ButtonImageOptions
        Public Property Image As Image
        Public Property SvgImage As Svg.SvgImage
        Public Property SvgImageSize As Size
        Public Property Location As ButtonPanel.ImageLocation
    End Class

    Public Class GroupBoxButton
        Implements ButtonPanel.IBaseButton
        Public Sub New()
        End Sub
        Public Sub New(caption As String, image As Image)
            Properties.Caption = caption
            Properties.Image = image
        End Sub

        ''' <summary>
        ''' The stub drops imageIndex, imageLocation, width, superTip, svgImage and groupIndex. When
        ''' useCaption or useImage is False, it blanks the caption or image. DevExpress instead
        ''' keeps all of these on the button and stores UseCaption and UseImage as separate
        ''' settings.
        ''' </summary>
        Public Sub New(caption As String, image As Image, imageIndex As Integer, imageLocation As ButtonPanel.ImageLocation,
                       style As XtraBars.Docking2010.ButtonStyle, toolTip As String, useCaption As Boolean, width As Integer,
                       enabled As Boolean, superTip As SuperToolTip, useImage As Boolean, checked As Boolean, visible As Boolean,
                       svgImage As Object, tag As Object, groupIndex As Integer)
            Properties.Caption = If(useCaption, caption, "")
            Properties.Image = If(useImage, image, Nothing)
            Properties.ToolTip = toolTip
            Properties.Enabled = enabled
            Properties.Checked = checked
            Properties.Visible = visible
            Properties.Tag = tag
            Me.Style = style
        End Sub

        Public Property Style As XtraBars.Docking2010.ButtonStyle
        Public ReadOnly Property Properties As New ButtonPanel.BaseButtonProperties Implements ButtonPanel.IBaseButton.Properties
        Public Property Caption As String
            Get
                Return Properties.Caption
            End Get
            Set(value As String)
                Properties.Caption = value
            End Set
        End Property
        Public Property Image As Image
            Get
                Return Properties.Image
            End Get
            Set(value As Image)
                Properties.Image = value
            End Set
        End Property
        Public ReadOnly Property ImageOptions As New ButtonImageOptions
        Public Property ToolTip As String
            Get
                Return Properties.ToolTip
            End Get
            Set(value As String)
                Properties.ToolTip = value
            End Set
        End Property
        Public Property Tag As Object
            Get
                Return Properties.Tag
            End Get
            Set(value As Object)
                Properties.Tag = value
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraBars.Docking2010
    Public Enum ImageLocation
        [Default]
        AboveText
        BelowText
        BeforeText
        AfterText
    End Enum

    Public Enum ButtonStyle
        PushButton
        CheckButton
    End Enum

    Public Class BaseButtonEventArgs
        Inherits EventArgs
        Public Sub New(button As XtraEditors.ButtonPanel.IBaseButton)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As XtraEditors.ButtonPanel.IBaseButton
    End Class

    Public Delegate Sub BaseButtonEventHandler(sender As Object, e As BaseButtonEventArgs)
End Namespace
