' Stand-in for DevExpress.XtraTab: XtraTabControl and XtraTabPage over the WinForms TabControl and TabPage.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraTab

    ''' <summary>
    ''' Imitates the DevExpress tab control on top of the WinForms TabControl. The page list keeps
    ''' every page, hidden ones included, and SyncPages rebuilds the WinForms tab row from the
    ''' visible ones. DevExpress draws its own headers, but many of this stub's appearance and
    ''' header options are only stored.
    ''' </summary>
    Public Enum TabHeaderLocation
        Top
        Bottom
        Left
        Right
    End Enum

    Public Enum TabOrientation
        [Default]
        Horizontal
        Vertical
    End Enum

    <Flags>
    Public Enum TabButtons
        None = 0
        Prev = 1
        [Next] = 2
        Close = 4
        [Default] = 8
    End Enum

    Public Enum TabButtonShowMode
        [Default]
        Always
        WhenNeeded
        Never
    End Enum

    Public Class TabPageChangedEventArgs
        Inherits EventArgs
        Public Sub New(prevPage As XtraTabPage, page As XtraTabPage)
            Me.PrevPage = prevPage
            Me.Page = page
        End Sub
        Public ReadOnly Property PrevPage As XtraTabPage
        Public ReadOnly Property Page As XtraTabPage
    End Class

    Public Delegate Sub TabPageChangedEventHandler(sender As Object, e As TabPageChangedEventArgs)

    Public Class TabPageChangingEventArgs
        Inherits TabPageChangedEventArgs
        Public Sub New(prevPage As XtraTabPage, page As XtraTabPage)
            MyBase.New(prevPage, page)
        End Sub
        Public Property Cancel As Boolean
    End Class

    Public Delegate Sub TabPageChangingEventHandler(sender As Object, e As TabPageChangingEventArgs)

    Public Class PageAppearance
        Public ReadOnly Property Header As New AppearanceObject
        Public ReadOnly Property HeaderActive As New AppearanceObject
        Public ReadOnly Property HeaderDisabled As New AppearanceObject
        Public ReadOnly Property HeaderHotTracked As New AppearanceObject
        Public ReadOnly Property HeaderSelected As New AppearanceObject
        Public ReadOnly Property PageClient As New AppearanceObject
    End Class

    Public Class XtraTabPageImageOptions
        Public Property Image As Image
        Public Property SvgImage As Svg.SvgImage
        Public Property SvgImageSize As Size
        Public Property Padding As Padding
    End Class

    Public Class XtraTabPage
        Inherits TabPage

        Private mPageVisible As Boolean = True
        Private mPageEnabled As Boolean = True
        Friend OwnerControl As XtraTabControl

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            MyBase.New(text)
        End Sub

        Public ReadOnly Property Appearance As New PageAppearance
        Public ReadOnly Property ImageOptions As New XtraTabPageImageOptions
        Public Property ImagePadding As Padding
        ''' <summary>
        ''' Only stored: no tooltip appears over the tab here, while DevExpress shows it when the
        ''' pointer rests on the page's header.
        ''' </summary>
        Public Property Tooltip As String

        Public Property Image As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value
            End Set
        End Property

        ''' <summary>A hidden page leaves the tab row and comes back at its place.</summary>
        Public Property PageVisible As Boolean
            Get
                Return mPageVisible
            End Get
            Set(value As Boolean)
                If mPageVisible = value Then Return
                mPageVisible = value
                If OwnerControl IsNot Nothing Then OwnerControl.SyncPages()
            End Set
        End Property

        ''' <summary>
        ''' Here this only disables the page's child controls, and the WinForms tab can still be
        ''' selected. In DevExpress, a page with PageEnabled False cannot be selected.
        ''' </summary>
        Public Property PageEnabled As Boolean
            Get
                Return mPageEnabled
            End Get
            Set(value As Boolean)
                mPageEnabled = value
                Enabled = value
            End Set
        End Property

        ''' <summary>
        ''' Of all the page appearances, this stub paints only the PageClient back color. Header
        ''' appearances are ignored here, unlike DevExpress.
        ''' </summary>
        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            If Appearance.PageClient.Options.UseBackColor AndAlso BackColor <> Appearance.PageClient.BackColor Then
                UseVisualStyleBackColor = False
                BackColor = Appearance.PageClient.BackColor
            End If
            MyBase.OnPaintBackground(e)
        End Sub
    End Class

    ''' <summary>All pages of the control, hidden ones included, in their order.</summary>
    Public Class XtraTabPageCollection
        Implements IEnumerable

        Private ReadOnly mOwner As XtraTabControl
        Friend ReadOnly Pages As New List(Of XtraTabPage)

        Friend Sub New(owner As XtraTabControl)
            mOwner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Pages.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As XtraTabPage
            Get
                Return Pages(index)
            End Get
        End Property

        Public Function Add(page As XtraTabPage) As XtraTabPage
            If Not Pages.Contains(page) Then Pages.Add(page)
            page.OwnerControl = mOwner
            mOwner.SyncPages()
            Return page
        End Function

        Public Function Add(text As String) As XtraTabPage
            Return Add(New XtraTabPage(text))
        End Function

        Public Sub AddRange(pages As XtraTabPage())
            For Each p In pages
                If Not Me.Pages.Contains(p) Then Me.Pages.Add(p)
                p.OwnerControl = mOwner
            Next
            mOwner.SyncPages()
        End Sub

        Public Sub Insert(index As Integer, page As XtraTabPage)
            Pages.Remove(page)
            Pages.Insert(Math.Min(index, Pages.Count), page)
            page.OwnerControl = mOwner
            mOwner.SyncPages()
        End Sub

        Public Sub Remove(page As XtraTabPage)
            If Pages.Remove(page) Then
                page.OwnerControl = Nothing
                mOwner.SyncPages()
            End If
        End Sub

        Public Sub RemoveAt(index As Integer)
            Remove(Pages(index))
        End Sub

        Public Sub Clear()
            For Each p In Pages
                p.OwnerControl = Nothing
            Next
            Pages.Clear()
            mOwner.SyncPages()
        End Sub

        Public Function Contains(page As XtraTabPage) As Boolean
            Return Pages.Contains(page)
        End Function

        Public Function IndexOf(page As XtraTabPage) As Integer
            Return Pages.IndexOf(page)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Pages.ToList().GetEnumerator()
        End Function
    End Class

    Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Private ReadOnly mPages As XtraTabPageCollection
        Private mSyncing As Boolean
        Private mPrevPage As XtraTabPage
        Private mHeaderLocation As TabHeaderLocation
        Private mShowTabHeader As DefaultBoolean = DefaultBoolean.Default
        Private mNormalItemSize As Size

        Public Event SelectedPageChanged As TabPageChangedEventHandler
        Public Event SelectedPageChanging As TabPageChangingEventHandler

        Public Sub New()
            mPages = New XtraTabPageCollection(Me)
            mNormalItemSize = ItemSize
        End Sub

        Public Shadows ReadOnly Property TabPages As XtraTabPageCollection
            Get
                Return mPages
            End Get
        End Property

        Public ReadOnly Property AppearancePage As New PageAppearance
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
        ''' <summary>
        ''' These border, header button and orientation settings are kept but never read here,
        ''' whereas DevExpress draws the control by them.
        ''' </summary>
        Public Property BorderStyle As BorderStyles
        Public Property BorderStylePage As BorderStyles
        Public Property HeaderButtons As TabButtons
        Public Property HeaderButtonsShowMode As TabButtonShowMode
        Public Property HeaderOrientation As TabOrientation

        Public Shadows Property MultiLine As DefaultBoolean
            Get
                Return If(MyBase.Multiline, DefaultBoolean.True, DefaultBoolean.False)
            End Get
            Set(value As DefaultBoolean)
                MyBase.Multiline = (value = DefaultBoolean.True)
            End Set
        End Property

        Public Property HeaderLocation As TabHeaderLocation
            Get
                Return mHeaderLocation
            End Get
            Set(value As TabHeaderLocation)
                mHeaderLocation = value
                Select Case value
                    Case TabHeaderLocation.Bottom : Alignment = TabAlignment.Bottom
                    Case TabHeaderLocation.Left : Alignment = TabAlignment.Left
                    Case TabHeaderLocation.Right : Alignment = TabAlignment.Right
                    Case Else : Alignment = TabAlignment.Top
                End Select
            End Set
        End Property

        ''' <summary>With False the tab row shrinks away and only the page shows.</summary>
        Public Property ShowTabHeader As DefaultBoolean
            Get
                Return mShowTabHeader
            End Get
            Set(value As DefaultBoolean)
                mShowTabHeader = value
                If value = DefaultBoolean.False Then
                    ' A one-pixel strip of flat buttons still remains, while DevExpress leaves no
                    ' header row at all.
                    MyBase.Appearance = TabAppearance.FlatButtons
                    ItemSize = New Size(0, 1)
                    SizeMode = TabSizeMode.Fixed
                Else
                    MyBase.Appearance = TabAppearance.Normal
                    SizeMode = TabSizeMode.Normal
                    ItemSize = mNormalItemSize
                End If
            End Set
        End Property

        Public Property SelectedTabPage As XtraTabPage
            Get
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(value As XtraTabPage)
                If value IsNot Nothing AndAlso MyBase.TabPages.Contains(value) Then SelectedTab = value
            End Set
        End Property

        Public Property SelectedTabPageIndex As Integer
            Get
                Return mPages.IndexOf(SelectedTabPage)
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < mPages.Count Then SelectedTabPage = mPages(value)
            End Set
        End Property

        ''' <summary>Puts the visible pages of the list into the tab row, in order.</summary>
        Friend Sub SyncPages()
            If mSyncing Then Return
            mSyncing = True
            Try
                Dim keep = SelectedTab
                Dim wanted = mPages.Pages.Where(Function(p) p.PageVisible).ToList()
                Dim shown = MyBase.TabPages.Cast(Of TabPage)().ToList()
                If Not wanted.Cast(Of TabPage)().SequenceEqual(shown) Then
                    SuspendLayout()
                    For Each p In shown
                        If Not wanted.Contains(TryCast(p, XtraTabPage)) Then
                            MyBase.TabPages.Remove(p)
                            ' A page out of the tab row shows nothing (TabPage's own Visible does not hide it).
                            CType(p, Control).Visible = False
                        End If
                    Next
                    For i = 0 To wanted.Count - 1
                        Dim at = MyBase.TabPages.IndexOf(wanted(i))
                        If at <> i Then
                            If at >= 0 Then MyBase.TabPages.Remove(wanted(i))
                            MyBase.TabPages.Insert(i, wanted(i))
                        End If
                    Next
                    ResumeLayout()
                    If keep IsNot Nothing AndAlso MyBase.TabPages.Contains(keep) Then SelectedTab = keep
                End If
            Finally
                mSyncing = False
            End Try
            CheckSelectionChange()
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim p = TryCast(e.Control, XtraTabPage)
            If p IsNot Nothing AndAlso Not mSyncing AndAlso Not mPages.Pages.Contains(p) Then
                mPages.Pages.Add(p)
                p.OwnerControl = Me
            End If
        End Sub

        Protected Overrides Sub OnSelecting(e As TabControlCancelEventArgs)
            MyBase.OnSelecting(e)
            If mSyncing Then Return
            Dim args As New TabPageChangingEventArgs(mPrevPage, TryCast(e.TabPage, XtraTabPage))
            RaiseEvent SelectedPageChanging(Me, args)
            If args.Cancel Then e.Cancel = True
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If Not mSyncing Then CheckSelectionChange()
        End Sub

        Private Sub CheckSelectionChange()
            Dim cur = SelectedTabPage
            If cur Is mPrevPage Then Return
            Dim prev = mPrevPage
            mPrevPage = cur
            RaiseEvent SelectedPageChanged(Me, New TabPageChangedEventArgs(prev, cur))
        End Sub

        ''' <summary>
        ''' Empty here, so settings made between BeginInit and EndInit apply at once, and EndInit
        ''' only resyncs the tab row.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            SyncPages()
        End Sub
    End Class

End Namespace
