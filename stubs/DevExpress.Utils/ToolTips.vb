' Stand-in for the DevExpress.Utils tool-tip classes (ToolTipController, SuperToolTip and items), over a WinForms ToolTip.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions

<Assembly: InternalsVisibleTo("DevExpress.XtraEditors")>
<Assembly: InternalsVisibleTo("DevExpress.XtraBars")>
<Assembly: InternalsVisibleTo("DevExpress.XtraTreeList")>
<Assembly: InternalsVisibleTo("DevExpress.XtraCharts")>
<Assembly: InternalsVisibleTo("DevExpress.XtraNavBar")>
<Assembly: InternalsVisibleTo("DevExpress.XtraSpreadsheet")>

Namespace DevExpress.Utils

    Public Enum ToolTipType
        [Default]
        Standard
        SuperTip
        Flyout
    End Enum

    Public Enum ToolTipStyle
        [Default]
        Windows7
        WindowsXP
    End Enum

    Public Enum ToolTipLocation
        [Default]
        BottomLeft
        BottomCenter
        BottomRight
        TopLeft
        TopCenter
        TopRight
        LeftTop
        LeftCenter
        LeftBottom
        RightTop
        RightCenter
        RightBottom
    End Enum

    Public Enum ToolTipAnchor
        [Default]
        [Object]
        Cursor
    End Enum

    Public Enum ToolTipImageAlignment
        [Default]
        Left
        Right
    End Enum

    Public Class ToolTipItemImageOptions
        Public Property Alignment As ToolTipImageAlignment
        Public Property Image As Image
        Public Property ImageIndex As Integer = -1
        Public Property ImageToTextDistance As Integer
        Public Property Images As Object
        Public Property SvgImage As Svg.SvgImage
    End Class

    Public MustInherit Class BaseToolTipItem
        Friend MustOverride Function PlainText() As String
    End Class

    Public Class ToolTipItem
        Inherits BaseToolTipItem
        Public Property Text As String = ""
        Public Property AllowHtmlText As DefaultBoolean = DefaultBoolean.Default
        Public Property Image As Image
        Public ReadOnly Property ImageOptions As New ToolTipItemImageOptions
        Friend Overrides Function PlainText() As String
            Return ToolTipController.StripHtml(Text)
        End Function
    End Class

    Public Class ToolTipTitleItem
        Inherits ToolTipItem
    End Class

    Public Class ToolTipSeparatorItem
        Inherits BaseToolTipItem
        Friend Overrides Function PlainText() As String
            Return "----"
        End Function
    End Class

    Public Class ToolTipItemCollection
        Inherits CollectionBase
        Public Function Add(item As BaseToolTipItem) As Integer
            Return List.Add(item)
        End Function
        Default Public ReadOnly Property Item(index As Integer) As BaseToolTipItem
            Get
                Return CType(List(index), BaseToolTipItem)
            End Get
        End Property
    End Class

    Public Class SuperToolTip
        Public ReadOnly Property Items As New ToolTipItemCollection
        Public Property MaxWidth As Integer
        Public Property AllowHtmlText As DefaultBoolean = DefaultBoolean.Default
        Public Property DistanceBetweenItems As Integer

        ''' <summary>The items' texts, one a line, markup removed.</summary>
        Public Overrides Function ToString() As String
            Dim lines As New List(Of String)
            For Each it As BaseToolTipItem In Items
                lines.Add(it.PlainText())
            Next
            Return String.Join(Environment.NewLine, lines)
        End Function
    End Class

    Public Class ToolTipControlInfo
        Public Sub New()
        End Sub
        Public Sub New([object] As Object, text As String)
            Me.Object = [object]
            Me.Text = text
        End Sub
        Public Property [Object] As Object
        Public Property Text As String
        Public Property SuperTip As SuperToolTip
        Public Property ToolTipType As ToolTipType
    End Class

    Public Class ToolTipControllerShowEventArgs
        Inherits EventArgs
        Public Property ToolTip As String = ""
        Public Property Title As String = ""
        Public Property AllowHtmlText As DefaultBoolean = DefaultBoolean.Default
        Public Property AutoHide As Boolean = True
        Public Property ShowBeak As Boolean
        Public Property SuperTip As SuperToolTip
        Public Property ToolTipType As ToolTipType
        Public ReadOnly Property ImageOptions As New ToolTipItemImageOptions
    End Class

    Public Class ToolTipControllerGetActiveObjectInfoEventArgs
        Inherits EventArgs
        Public Sub New(control As Control, controlMousePosition As Point)
            SelectedControl = control
            Me.ControlMousePosition = controlMousePosition
        End Sub
        Public Property Info As ToolTipControlInfo
        Public ReadOnly Property SelectedControl As Control
        Public ReadOnly Property ControlMousePosition As Point
    End Class

    Public Class HyperlinkClickEventArgs
        Inherits EventArgs
        Public Property Link As String
        Public Property Text As String
    End Class

    ''' <summary>
    ''' The controller wraps a WinForms ToolTip, so hints show as plain text with markup stripped.
    ''' Appearance, AppearanceTitle, Rounded, ToolTipLocation, ToolTipStyle, InitialDelay,
    ''' KeepWhileHovered and CloseOnClick have no effect. The library's ToolTipController draws its
    ''' own styled, HTML-capable window and applies these settings.
    ''' </summary>
    Public Class ToolTipController
        Inherits Component

        Private ReadOnly mTip As New ToolTip
        Private mShownOn As Control
        Private mLastInfo As Object

        Public Event BeforeShow(sender As Object, e As ToolTipControllerShowEventArgs)
        Public Event GetActiveObjectInfo(sender As Object, e As ToolTipControllerGetActiveObjectInfoEventArgs)
        ''' <summary>
        ''' This event is never raised here, since no markup is rendered. The library raises it when
        ''' a hyperlink in an HTML hint is clicked.
        ''' </summary>
        Public Event HyperlinkClick(sender As Object, e As HyperlinkClickEventArgs)

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceTitle As New AppearanceObject
        Public Property AutoPopDelay As Integer = 5000
        Public Property InitialDelay As Integer = 500
        Public Property KeepWhileHovered As Boolean
        Public Property Rounded As Boolean
        Public Property AllowHtmlText As Boolean
        Public Property CloseOnClick As DefaultBoolean = DefaultBoolean.Default
        Public Property ToolTipLocation As ToolTipLocation
        Public Property ToolTipStyle As ToolTipStyle
        Public Property ToolTipType As ToolTipType

        Friend Shared Function StripHtml(text As String) As String
            If text Is Nothing Then Return ""
            Return Regex.Replace(text, "<[^>]*>", "")
        End Function

        Public Sub ShowHint(toolTip As String, location As Point)
            Dim args As New ToolTipControllerShowEventArgs
            args.ToolTip = toolTip
            ShowHint(args, location)
        End Sub

        ''' <summary>Shows the hint at a screen location on the form under it.</summary>
        Public Sub ShowHint(info As ToolTipControllerShowEventArgs, location As Point)
            RaiseEvent BeforeShow(Me, info)
            ' With no active form the hint is dropped, after BeforeShow has already run. The
            ' library shows its hint in a separate window at the screen point.
            Dim host As Control = Form.ActiveForm
            If host Is Nothing Then Return
            Dim text As String = info.ToolTip
            ' A SuperTip is flattened to its items' texts, one per line, with a separator shown as
            ' four dashes and no image or item layout.
            If info.SuperTip IsNot Nothing Then text = info.SuperTip.ToString()
            text = StripHtml(text)
            mTip.ToolTipTitle = StripHtml(info.Title)
            HideHint()
            mShownOn = host
            Dim p As Point = host.PointToClient(location)
            If info.AutoHide Then
                mTip.Show(text, host, p, AutoPopDelay)
            Else
                mTip.Show(text, host, p)
            End If
        End Sub

        Public Sub HideHint()
            If mShownOn IsNot Nothing Then
                mTip.Hide(mShownOn)
                mShownOn = Nothing
            End If
        End Sub

        ''' <summary>Lets a control's mouse moves ask GetActiveObjectInfo for its hint.</summary>
        Friend Sub Attach(ctl As Control)
            AddHandler ctl.MouseMove, AddressOf OnControlMouseMove
            AddHandler ctl.MouseLeave, AddressOf OnControlMouseLeave
        End Sub

        Friend Sub Detach(ctl As Control)
            RemoveHandler ctl.MouseMove, AddressOf OnControlMouseMove
            RemoveHandler ctl.MouseLeave, AddressOf OnControlMouseLeave
        End Sub

        ''' <summary>Sets a plain hint for a control (its SuperTip or ToolTip text).</summary>
        Friend Sub SetHint(ctl As Control, text As String)
            mTip.SetToolTip(ctl, StripHtml(text))
        End Sub

        Private Sub OnControlMouseMove(sender As Object, e As MouseEventArgs)
            Dim ctl = CType(sender, Control)
            Dim args As New ToolTipControllerGetActiveObjectInfoEventArgs(ctl, e.Location)
            RaiseEvent GetActiveObjectInfo(Me, args)
            If args.Info Is Nothing Then
                If mLastInfo IsNot Nothing Then mTip.Hide(ctl)
                mLastInfo = Nothing
                Return
            End If
            If Equals(args.Info.Object, mLastInfo) Then Return
            mLastInfo = args.Info.Object
            Dim text As String = args.Info.Text
            If args.Info.SuperTip IsNot Nothing Then text = args.Info.SuperTip.ToString()
            mTip.Show(StripHtml(text), ctl, e.X + 12, e.Y + 16, AutoPopDelay)
        End Sub

        Private Sub OnControlMouseLeave(sender As Object, e As EventArgs)
            mLastInfo = Nothing
            mTip.Hide(CType(sender, Control))
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then mTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class DefaultToolTipController
        Inherits Component

        Private ReadOnly mAllowHtml As New Dictionary(Of Control, DefaultBoolean)

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property DefaultController As New ToolTipController

        ''' <summary>
        ''' The value is stored but never read, so it changes no hint. The library applies it to
        ''' that control's tooltips.
        ''' </summary>
        Public Sub SetAllowHtmlText(control As Control, value As DefaultBoolean)
            mAllowHtml(control) = value
        End Sub
    End Class

End Namespace

Namespace DevExpress.Utils.Svg
    Public Class SvgImage
    End Class
End Namespace
