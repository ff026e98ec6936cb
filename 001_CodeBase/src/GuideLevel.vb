' Shows one row of a multi-level guide, with umbrella tiles in pnl0 and item tiles in pnlItems,
' each tagged with an integer path. AddGuideItem links each item to its umbrella or parent item
' and hooks the item's selection and click events back into this level. When an item is selected,
' every direct child level is reset and the item's children are shown in the first child level.
' When an item is deselected, its siblings are shown again through its parent. ShowPathStart shows
' the tiles whose path is in a given set, and ShowPath shows an item's children; both give every
' caption panel the height of the tallest visible caption.
Imports System.ComponentModel
Imports System.Windows.Forms

Partial Public Class GuideLevel
    Inherits UserControl


    ''' <summary>
    ''' Raised again for any item created by AddGuideItem, so a host only needs to subscribe to the
    ''' level.
    ''' </summary>
    Public Event ItemClicked(ByVal item As GuideItem)
    Public Event ItemPreClick(ByVal item As GuideItem)
     

    ''' <summary>
    ''' The setter hides pnl0 at once, and the Layout handler shows it again on the next layout when
    ''' the value is True.
    ''' </summary>
    Private mGuideUmbrella As Boolean
    Public Property GuideUmbrella() As Boolean
        Get
            Return mGuideUmbrella
        End Get
        Set(ByVal value As Boolean)
            mGuideUmbrella = value
            pnl0.Visible = False
        End Set
    End Property

    Private mGuideLevelCaption As String
    Public Property GuideLevelCaption() As String
        Get
            Return mGuideLevelCaption
        End Get
        Set(ByVal value As String)
            mGuideLevelCaption = value
        End Set
    End Property
    Public Property GuideBackColor() As Color = SystemColors.Control
    Public Property GuideSelectionColor() As Color = SystemColors.Control
    ''' <summary>
    ''' Point size that ShowPathStart and ShowPath force onto item captions whose size or style
    ''' differs.
    ''' </summary>
    Friend Property GuideCaptionFontSize() As Integer = 14

    Friend Property GuideOriginalHeight() As Integer = -1

    ''' <summary>
    ''' Base tile width: items use it as is, and umbrellas multiply it by their width multiplier.
    ''' </summary>
    Friend Property GuideTileWidth() As Integer = 200
    Friend Property GuideKeepExpandedonInitialize() As Boolean
    Friend Property DockPanelsRight() As Boolean
    ''' <summary>
    ''' Levels below this one; ItemSelected resets all of them but fills only the first.
    ''' </summary>
    Friend Property GuideLevelChildren() As New List(Of GuideLevel)
    Friend GuideUmbrellas As New List(Of GuideUmbrella)
    Friend GuideItems As New List(Of GuideItem)
    ''' <summary>
    ''' Empties both panels and all three lists; child levels are only detached from this list, and
    ''' their own tiles are not cleared.
    ''' </summary>
    Friend Sub GuideClear()
        pnl0.Controls.Clear()
        pnlItems.Controls.Clear()
        GuideItems.Clear()
        GuideUmbrellas.Clear()

        GuideLevelChildren.Clear()
    End Sub

    Friend Sub GuideAdd(ByVal umbrella As GuideUmbrella)
        pnl0.Controls.Add(umbrella)

    End Sub
    ''' <summary>
    ''' The new umbrella stays hidden until ShowPathStart finds its path; a multiplier of 3 with the
    ''' default tile width gives 200 × 3 = 600 pixels.
    ''' </summary>
    Public Function AddUmbrella(ByVal Path As Integer, ByVal Caption As String, ByVal WidthMultipler As Integer) As GuideUmbrella
        Dim GU As New GuideUmbrella
        With GU
            .Visible = False
            .GuidePath = Path
            .GuideCaption = Caption
            .GuideWidthMultiplier = WidthMultipler
            ' Width is set before GuideOriginalWidth, so any Resize raised here sees an original
            ' width of 0 and leaves the caption font alone.
            .Width = GuideTileWidth * WidthMultipler
            .GuideOriginalWidth = GuideTileWidth * WidthMultipler
        End With
        pnl0.Controls.Add(GU)
        ' Docked controls are laid out from the back of the z-order forward, so right-docked tiles
        ' are sent back and left-docked tiles are brought forward; either way tiles read left to
        ' right in the order they were added.
        If DockPanelsRight Then
            GU.Dock = Windows.Forms.DockStyle.Right
            GU.SendToBack()
        Else
            GU.Dock = Windows.Forms.DockStyle.Left
            GU.BringToFront()
        End If

        GuideUmbrellas.Add(GU)
        Return GU
    End Function
    ''' <summary>
    ''' Builds the item through the basic overload, then attaches the images and the description.
    ''' </summary>
    Public Function AddGuideItem(ByVal ID As String, ByVal Path As Integer, ByVal Caption As String, ByVal Parent As UserControl, ByVal LabelImage As Image, ByVal LargeImage As Image, ByVal Description As String) As GuideItem
        Dim gi As GuideItem = AddGuideItem(ID, Path, Caption, Parent)
        gi.GuideCaptionImage = LabelImage
        gi.GuideLargeImage = LargeImage
        gi.GuideDescription = Description
        Return gi
    End Function
    ''' <summary>
    ''' Parent must be a GuideUmbrella or a GuideItem, otherwise the cast in the Else branch throws;
    ''' only item parents become GuideParent, so children of umbrellas keep GuideParent as Nothing.
    ''' </summary>
    Public Function AddGuideItem(ByVal ID As String, ByVal Path As Integer, ByVal Caption As String, ByVal Parent As UserControl) As GuideItem
        Dim gi As New GuideItem
        With gi
            .Visible = False
            .GuidePath = Path
            .GuideCaption = Caption
            .Width = GuideTileWidth
            .GuideOriginalWidth = GuideTileWidth
            ' The caption keeps the label's font family but uses GuideCaptionFontSize.
            .GuideOriginalCaptionFont = New Font(gi.lblCaption.Font.FontFamily, GuideCaptionFontSize)
            .GuideDescription = ""

            .ID = ID
        End With
        pnlItems.Controls.Add(gi)

        If DockPanelsRight Then
            gi.Dock = DockStyle.Right
            gi.SendToBack()
        Else
            gi.Dock = DockStyle.Left
            gi.BringToFront()

        End If

        If TypeOf (Parent) Is GuideUmbrella Then
            DirectCast(Parent, Guideumbrella).GuideChildren.add(gi)
        Else
            DirectCast(Parent, guideitem).GuideChildren.add(gi)
            gi.GuideParent = DirectCast(parent, guideitem)
        End If
        GuideItems.Add(gi)

        ' These handlers are what make selection drive the child levels and clicks reach the
        ' level's own events.
        AddHandler gi.Selected, AddressOf ItemSelected
        AddHandler gi.DeSelected, AddressOf ItemDeSelected
        AddHandler gi.ItemClicked, AddressOf ItemClick
        AddHandler gi.ItemPreClick, AddressOf ItemPreClicked
        Return gi
    End Function

    ''' <summary>
    ''' Child levels are reset first, so tiles left over from an earlier selection disappear; the
    ''' selected item's children are then shown only if the item is still selected afterward.
    ''' </summary>
    Public Sub ItemSelected(ByVal gi As GuideItem)
        For Each GL As GuideLevel In GuideLevelChildren
            GL.Initialize()
        Next

        If gi.GuideSelected Then
            If GuideLevelChildren.Count > 0 Then GuideLevelChildren.Item(0).ShowPath(gi)
        End If


    End Sub
    ''' <summary>
    ''' Re-runs ShowPath on the parent, which shows the deselected item's siblings again; a top item
    ''' with no parent changes nothing.
    ''' </summary>
    Public Sub ItemDeSelected(ByVal gi As GuideItem)
        If gi.GuideParent Is Nothing Then
        Else
            ShowPath(gi.GuideParent)
        End If
    End Sub

    Public Sub ItemPreClicked(ByVal gi As GuideItem)

        RaiseEvent ItemPreClick(gi)
    End Sub

    Public Sub ItemClick(ByVal gi As GuideItem)
        RaiseEvent ItemClicked(GI)

    End Sub
    ''' <summary>
    ''' Deselects and hides every item and umbrella and hides the caption, leaving the level blank
    ''' until a Show method runs.
    ''' </summary>
    Friend Sub Initialize()
        For Each GI As GuideItem In GuideItems
            gi.Selectme(False, False)
            gi.Visible = False

        Next
        For Each GU As guideumbrella In GuideUmbrellas
            GU.Visible = False
        Next

        lblCaption.Visible = False
    End Sub
    ''' <summary>
    ''' First pass sets fonts, visibility, colors and the tallest caption height HH; the second pass
    ''' applies HH and the expanded padding to every item.
    ''' </summary>
    Friend Sub ShowPathStart(ByVal Paths() As Integer)

        Dim HH As Integer = 0
        Dim H As Integer = 0

        lblCaption.Text = GuideLevelCaption
        For Each GI As GuideItem In GuideItems
            If GI.lblCaption.Font.Size <> GuideCaptionFontSize OrElse GI.lblCaption.Font.Style <> FontStyle.Regular Then
                GI.lblCaption.Font = New Font(GI.lblCaption.Font.FontFamily.Name, GuideCaptionFontSize)
            End If
            ' If no path matches, the caption label stays as it was and HH stays 0.
            If ArrayContains(Paths, gi.GuidePath) Then
                GI.Visible = True
                If DockPanelsRight Then
                    GI.SendToBack()
                Else
                    GI.BringToFront()
                End If

                lblCaption.Visible = True
                H = GI.GetCaptionHeight
                If H > HH Then HH = H
            End If
            GI.GuideBackColor = GuideBackColor
            GI.GuideSelectionColor = GuideSelectionColor
        Next

        ' Every item gets HH, hidden ones too, so captions of 30, 45 and 38 pixels all become 45.
        For Each GI As GuideItem In GuideItems
            GI.pnlCaption.Height = HH
            GI.Selectme(False, False)
            If GuideKeepExpandedonInitialize Then

                ' Items with children keep room below for imgDown; items without children get no
                ' bottom padding.
                If GI.GuideChildren.Count > 0 Then
                    gi.Padding = New Padding(GI.Padding.Left, GI.Padding.Top, GI.Padding.Right, GI.imgDown.Height)

                Else
                    gi.Padding = New Padding(GI.Padding.Left, GI.Padding.Top, GI.Padding.Right, 0)


                End If


            End If
        Next


        ' Umbrellas are only shown here; hiding them is left to Initialize.
        For Each GU As GuideUmbrella In GuideUmbrellas
            If ArrayContains(Paths, gu.GuidePath) Then

                GU.Visible = True
            End If
        Next


    End Sub

    ''' <summary>
    ''' Linear scan; an empty array returns False.
    ''' </summary>
    Public Function ArrayContains(ByVal Array() As Integer, ByVal value As Integer) As Boolean


        For Each V As Integer In Array
            If V = value Then Return True
        Next

        Return False


    End Function

    ''' <summary>
    ''' Shows the children of item in the level whose pnlItems holds them, sizing their caption
    ''' panels in two passes as ShowPathStart does.
    ''' </summary>
    Friend Sub ShowPath(ByVal item As GuideItem)

        Dim HH As Integer = 0
        Dim H As Integer = 0
        For Each GI As GuideItem In item.GuideChildren

            ' GI.Parent is a pnlItems, so its Parent is the owning GuideLevel; that level's
            ' caption shows item.GuideLevelCaption when it is set, or the level's own caption when
            ' it is empty.
            If item.GuideLevelCaption = "" Then
                DirectCast(GI.Parent.Parent, GuideLevel).lblCaption.Text = DirectCast(GI.Parent.Parent, GuideLevel).GuideLevelCaption
            Else
                DirectCast(GI.Parent.Parent, GuideLevel).lblCaption.Text = item.GuideLevelCaption

            End If
            If GI.lblCaption.Font.Size <> GuideCaptionFontSize OrElse GI.lblCaption.Font.Style <> FontStyle.Regular Then
                GI.lblCaption.Font = New Font(GI.lblCaption.Font.FontFamily.Name, GuideCaptionFontSize)
            End If
            GI.Visible = GetGuideItemVisibility(gi)
            If DockPanelsRight Then
                GI.SendToBack()
            Else
                GI.BringToFront()
            End If
            lblCaption.Visible = True
            H = GI.GetCaptionHeight
            If H > HH Then HH = H
            GI.GuideBackColor = GuideBackColor
            GI.GuideSelectionColor = GuideSelectionColor
        Next

        For Each GI As GuideItem In item.GuideChildren
            GI.pnlCaption.Height = HH
            GI.Selectme(False, False)
            If GuideKeepExpandedonInitialize Then
                ' Unlike ShowPathStart, padding here does not depend on whether the child has
                ' children.
                gi.Padding = New Padding(GI.Padding.Left, GI.Padding.Top, GI.Padding.Right, GI.imgDown.Height)

            End If
        Next


    End Sub


    ''' <summary>
    ''' A group of -1 or lower is always visible. Otherwise GuideParent must be set, and the item is
    ''' shown if the parent lists its group or has the same group. For example, group 2 with parent
    ''' groups {1, 2} is shown.
    ''' </summary>
    Public Function GetGuideItemVisibility(ByVal GI As GuideItem) As Boolean
        If GI.GuideVisibleGroup > -1 Then
            If (GI.GuideParent.GuideVisibleGroups.Contains(GI.GuideVisibleGroup) Or Gi.GuideVisibleGroup = GI.GuideParent.GuideVisibleGroup) Then Return True Else Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Centers the visible controls of gi's parent panel through its left padding; the parent must
    ''' be a Panel.
    ''' </summary>
    Public Sub alignPathItems(ByVal gi As Control)
        Dim itemsWidth As Integer = 0
        Dim pnlWidth As Integer = 0
        Dim leftPadding As Integer = 0


        Dim pnl As Panel = CType(gi.Parent, Panel)
        leftPadding = 0
        itemsWidth = 0
        pnlWidth = 0


        Dim ctlm As Control

        For Each ctlm In pnl.Controls

            If ctlm.Visible Then

                itemsWidth += ctlm.Width
            End If

        Next
        ' A 1000-pixel panel with three visible 200-pixel tiles gets (1000 − 600 − 4) / 2 = 198;
        ' tiles wider than the panel give a negative value.
        leftPadding = CInt((pnl.Width - itemsWidth - 4) / 2)

        pnl.Padding = New Padding(leftPadding, pnl.Padding.Top, pnl.Padding.Right, pnl.Padding.Bottom)

    End Sub




#Region "  Form Events "

    ''' <summary>
    ''' Makes pnl0's visibility follow GuideUmbrella on every layout.
    ''' </summary>
    Private Sub GuideLevel_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If GuideUmbrella Then
            pnl0.Visible = True

        Else
            pnl0.Visible = False
        End If
    End Sub

    Private Sub pnlItems_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlItems.Paint

    End Sub

#End Region


End Class
