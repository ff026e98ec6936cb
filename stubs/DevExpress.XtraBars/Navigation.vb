' Stand-in for DevExpress.XtraBars.Navigation: AccordionControl as a panel of group headers and item buttons; NavigationPage as a panel.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel

Namespace DevExpress.XtraBars.Navigation

    Public Enum ElementStyle
        Group
        Item
    End Enum

    Public Enum ScrollBarMode
        [Default]
        Auto
        Fluent
        Touch
        Hidden
    End Enum

    Public Enum AnimationType
        [Default]
        None
        Office2016
        Simple
        Spline
    End Enum

    Public Enum HeaderElementType
        Text
        Image
        HeaderControl
        ContextButtons
    End Enum

    Public Enum HeaderElementAlignment
        Left
        Right
    End Enum

    Public Class HeaderElementInfo
        Public Sub New(type As HeaderElementType)
            Me.Type = type
        End Sub
        Public Sub New(type As HeaderElementType, alignment As HeaderElementAlignment)
            Me.Type = type
            Me.Alignment = alignment
        End Sub
        Public ReadOnly Property Type As HeaderElementType
        Public ReadOnly Property Alignment As HeaderElementAlignment
    End Class

    Public Class AccordionElementAppearance
        Public ReadOnly Property Normal As New AppearanceObject
        Public ReadOnly Property Hovered As New AppearanceObject
        Public ReadOnly Property Pressed As New AppearanceObject
    End Class

    Public Class AccordionControlAppearances
        Public ReadOnly Property AccordionControl As New AppearanceObject
        Public ReadOnly Property Group As New AccordionElementAppearance
        Public ReadOnly Property Item As New AccordionElementAppearance
    End Class

    Public Class AccordionImageOptions
        Public Property Image As Image
        Public Property SvgImage As Svg.SvgImage
    End Class

    Public Class AccordionControlElementCollection
        Inherits List(Of AccordionControlElement)
        Private ReadOnly mOnChange As Action
        Friend Sub New(onChange As Action)
            mOnChange = onChange
        End Sub
        Public Shadows Sub AddRange(elements As AccordionControlElement())
            MyBase.AddRange(elements)
            mOnChange()
        End Sub
        Public Shadows Sub Add(element As AccordionControlElement)
            MyBase.Add(element)
            mOnChange()
        End Sub
    End Class

    Public Class AccordionControlElement
        Inherits Component

        Private mText As String = ""
        Private mVisible As Boolean = True
        Private mExpanded As Boolean
        Friend Owner As AccordionControl

        Public Event Click As EventHandler

        Public Sub New()
            Elements = New AccordionControlElementCollection(AddressOf Changed)
        End Sub

        Public Sub New(style As ElementStyle)
            Me.New()
            Me.Style = style
        End Sub

        Public ReadOnly Property Elements As AccordionControlElementCollection
        Public ReadOnly Property Appearance As New AccordionElementAppearance
        Public ReadOnly Property ImageOptions As New AccordionImageOptions
        Public ReadOnly Property HeaderTemplate As New List(Of HeaderElementInfo)
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Style As ElementStyle
        Public Property SuperTip As SuperToolTip
        Public Property Hint As String

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Changed()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return mExpanded
            End Get
            Set(value As Boolean)
                mExpanded = value
                Changed()
            End Set
        End Property

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.Rebuild()
        End Sub

        Friend Sub PerformClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Group headers and item buttons stacked top to bottom; clicking a group header opens or closes it.</summary>
    Public Class AccordionControl
        Inherits Panel
        Implements ISupportInitialize

        Private mUpdate As Integer

        Public Sub New()
            Elements = New AccordionControlElementCollection(AddressOf Rebuild)
            AutoScroll = True
        End Sub

        Public ReadOnly Property Elements As AccordionControlElementCollection
        Public ReadOnly Property Appearance As New AccordionControlAppearances
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        ''' <summary>
        ''' ScrollBarMode, AnimationType, DistanceBetweenRootGroups and LookAndFeel are only stored
        ''' in this stub, and nothing here reads them. The DevExpress control uses these settings
        ''' for its scrolling, animation, group spacing and skin.
        ''' </summary>
        Public Property ScrollBarMode As ScrollBarMode
        Public Property AnimationType As AnimationType
        Public Property DistanceBetweenRootGroups As Integer
        Public Property ExpandGroupOnHeaderClick As Boolean = True
        Public Property ExpandItemOnHeaderClick As Boolean = True
        Public Property GroupHeight As Integer = 30
        Public Property ItemHeight As Integer = 25

        Public Sub BeginUpdate()
            mUpdate += 1
        End Sub

        Public Sub EndUpdate()
            mUpdate = Math.Max(0, mUpdate - 1)
            Rebuild()
        End Sub

        Friend Sub Rebuild()
            If mUpdate > 0 Then Return
            SuspendLayout()
            Controls.Clear()
            Dim y = 0
            For Each el In Elements
                AddElement(el, 0, y)
            Next
            ResumeLayout()
        End Sub

        Private Sub AddElement(el As AccordionControlElement, level As Integer, ByRef y As Integer)
            el.Owner = Me
            If Not el.Visible Then Return
            Dim isGroup = el.Style = ElementStyle.Group
            Dim h = If(isGroup, GroupHeight, ItemHeight)
            ' Each visible element becomes a flat WinForms Button, placed by hand and indented 12
            ' pixels per level. From the element's settings it shows only the text,
            ' ImageOptions.Image and Appearance.Normal.BackColor. SvgImage, the Hovered and
            ' Pressed appearances, Hint and SuperTip have no effect here. The DevExpress control
            ' paints its elements itself and uses all of these.
            Dim b As New Button With {.FlatStyle = FlatStyle.Flat, .TextAlign = ContentAlignment.MiddleLeft, .Text = el.Text,
                                      .Image = el.ImageOptions.Image, .ImageAlign = ContentAlignment.MiddleLeft,
                                      .TextImageRelation = TextImageRelation.ImageBeforeText, .Tag = el,
                                      .Location = New Point(level * 12, y), .Size = New Size(Math.Max(10, ClientSize.Width - level * 12), h),
                                      .Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right}
            b.FlatAppearance.BorderSize = 0
            If el.Appearance.Normal.Options.UseBackColor Then b.BackColor = el.Appearance.Normal.BackColor
            If isGroup Then b.Font = New Font(Font, FontStyle.Bold)
            AddHandler b.Click, Sub(s, e)
                                    If isGroup AndAlso ExpandGroupOnHeaderClick Then
                                        el.Expanded = Not el.Expanded
                                    End If
                                    el.PerformClick()
                                End Sub
            Controls.Add(b)
            y += h
            If isGroup AndAlso el.Expanded OrElse Not isGroup Then
                For Each child In el.Elements
                    AddElement(child, level + 1, y)
                Next
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mUpdate += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mUpdate = Math.Max(0, mUpdate - 1)
            Rebuild()
        End Sub
    End Class

    Public Class NavigationPage
        Inherits Panel
        Public Property Caption As String
    End Class

End Namespace
