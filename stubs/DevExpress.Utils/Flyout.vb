' Stand-in for DevExpress.Utils.FlyoutPanel and FlyoutPanelControl: panels shown next to their owner control.
Imports System.ComponentModel

Namespace DevExpress.Utils.Win
    Public Enum PopupToolWindowAnchor
        Manual
        Top
        Bottom
        Left
        Right
        Center
        TopLeft
        TopRight
    End Enum

    Public Enum PopupToolWindowAnimation
        Fade
        Slide
    End Enum
End Namespace

Namespace DevExpress.Utils

    Public Enum BeakPanelBeakLocation
        [Default]
        Left
        Top
        Right
        Bottom
    End Enum

    Public Class FlyoutPanelOptions
        Public Property AnchorType As Win.PopupToolWindowAnchor = Win.PopupToolWindowAnchor.Top
        ''' <summary>
        ''' AnimationType, CloseOnHidingOwner and CloseOnOuterClick are stored but never read in
        ''' this stub: ShowPopup shows the panel at once, and nothing hides it on an outer click or
        ''' when the owner hides, unlike DevExpress, which animates the flyout and closes it as
        ''' these options say.
        ''' </summary>
        Public Property AnimationType As Win.PopupToolWindowAnimation
        Public Property CloseOnHidingOwner As Boolean = True
        Public Property CloseOnOuterClick As Boolean
        Public Property Location As Point
    End Class

    Public Class FlyoutPanelBeakPanelOptions
        Public Property BackColor As Color = Color.Empty
        Public Property BeakLocation As BeakPanelBeakLocation
        Public Property CloseOnOuterClick As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class FlyoutPanelEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub FlyoutPanelEventHandler(sender As Object, e As FlyoutPanelEventArgs)

    Public Class FlyoutPanel
        Inherits Panel
        Implements ISupportInitialize

        Private mOwner As Control

        Public Event Hiding As FlyoutPanelEventHandler
        Public Event Hidden As FlyoutPanelEventHandler

        Public Sub New()
            Visible = False
        End Sub

        Public ReadOnly Property Options As New FlyoutPanelOptions
        Public ReadOnly Property OptionsBeakPanel As New FlyoutPanelBeakPanelOptions
        ''' <summary>
        ''' Of the appearance settings only BackColor reaches the panel, and only when
        ''' Options.UseBackColor is set; fonts, fore colour and borders are not applied here, as
        ''' they are in DevExpress.
        ''' </summary>
        Public ReadOnly Property Appearance As New AppearanceObject

        Public Property OwnerControl As Control
            Get
                Return mOwner
            End Get
            Set(value As Control)
                mOwner = value
            End Set
        End Property

        Public ReadOnly Property IsPopupOpen As Boolean
            Get
                Return Visible
            End Get
        End Property

        ''' <summary>Shows the panel on the owner's form, placed at the owner's side the anchor names.</summary>
        Public Function ShowPopup() As Boolean
            If mOwner Is Nothing Then
                Visible = True
                BringToFront()
                Return True
            End If
            Dim host As Control = If(mOwner.FindForm(), mOwner.Parent)
            If host Is Nothing Then Return False
            If Parent IsNot host Then host.Controls.Add(Me)
            If Appearance.Options.UseBackColor Then BackColor = Appearance.BackColor
            Dim ownerRect As Rectangle = host.RectangleToClient(mOwner.RectangleToScreen(mOwner.ClientRectangle))
            Dim p As Point
            Select Case Options.AnchorType
                Case Win.PopupToolWindowAnchor.Bottom
                    p = New Point(ownerRect.Left + (ownerRect.Width - Width) \ 2, ownerRect.Bottom - Height)
                Case Win.PopupToolWindowAnchor.Left
                    p = New Point(ownerRect.Left, ownerRect.Top + (ownerRect.Height - Height) \ 2)
                Case Win.PopupToolWindowAnchor.Right
                    p = New Point(ownerRect.Right - Width, ownerRect.Top + (ownerRect.Height - Height) \ 2)
                Case Win.PopupToolWindowAnchor.Center
                    p = New Point(ownerRect.Left + (ownerRect.Width - Width) \ 2, ownerRect.Top + (ownerRect.Height - Height) \ 2)
                Case Win.PopupToolWindowAnchor.Manual
                    p = Options.Location
                Case Else
                    p = New Point(ownerRect.Left + (ownerRect.Width - Width) \ 2, ownerRect.Top)
            End Select
            Location = p
            Visible = True
            BringToFront()
            Return True
        End Function

        Public Sub HidePopup()
            If Not Visible Then Return
            RaiseEvent Hiding(Me, New FlyoutPanelEventArgs)
            Visible = False
            RaiseEvent Hidden(Me, New FlyoutPanelEventArgs)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class FlyoutPanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Property FlyoutPanel As FlyoutPanel
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If Appearance.Options.UseBackColor Then BackColor = Appearance.BackColor
        End Sub
    End Class

End Namespace
