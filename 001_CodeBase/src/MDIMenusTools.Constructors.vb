Option Explicit On
Option Strict On

Imports RENVEVIADock
Imports System.ComponentModel

Partial Public Class MDI_Form
    Inherits System.Windows.Forms.Form

#Disable Warning BC40003 ' Type or member 'C1CommandLink' is obsolete: 'See help topic 'Moving from C1Command.Net 1 to 2' for more details'.
#Enable Warning BC40003 ' Type or member 'C1CommandLink' is obsolete: 'See help topic 'Moving from C1Command.Net 1 to 2' for more details'.

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' These look settings have no change notification, so controls that already read them are not
    ''' updated by a later assignment.
    ''' </summary>
    Friend Property MDIStyle As C1.Win.C1Command.VisualStyle
    Friend Property MDIMainTabStyle As C1.Win.C1Command.TabStyleEnum
    Friend Property MDISecondaryTabStyle As C1.Win.C1Command.TabStyleEnum
    Friend Property MDIBackColor As System.Drawing.Color
    Friend Property MDIBackColorLight As System.Drawing.Color
    Friend Property MDIShowTitles As Boolean
    Friend Property MDIStatusBarStyle As C1.Win.C1Ribbon.VisualStyle
    Friend Property WorkspaceToolBarStyle As AFTToolstripVisualStyle
    Friend Property GridStyle As C1.Win.C1FlexGrid.VisualStyle
    Friend Property ScenarioPanelDock As RENVEVIADock.Docking.DockState

#End Region
    ''' <summary>
    ''' Field initializers run right after MyBase.New(), so each control gets its own search panel
    ''' before InitializeComponent runs in either constructor.
    ''' </summary>
    Public SearchUC As New SearchUserControl

    Public Sub New(ByVal Style As C1.Win.C1Command.VisualStyle, ByVal TabAlign As TabAlignment, ByVal BackColor As Color, ByVal ShowTitles As Boolean, ByVal TabStyle As C1.Win.C1Command.TabStyleEnum)

        ' This call is required by the Windows Form Designer.
        MyBase.New()
        InitializeComponent()
        ' SetMDIStyleDefaults must run before the assignments below, so the caller's style,
        ' colour, tab style and title choice replace its values rather than being replaced by
        ' them. Settings not passed in, such as MDIBackColorLight, MDIStatusBarStyle, GridStyle
        ' and ScenarioPanelDock, keep whatever it leaves there.
        SetMDIStyleDefaults()
        MDIStyle = Style
        MDIBackColor = BackColor
        ' One tab style argument sets both the main and the secondary tab style, so this
        ' constructor cannot give them different values.
        MDIMainTabStyle = TabStyle
        MDISecondaryTabStyle = TabStyle
        MDIShowTitles = ShowTitles

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        MyBase.New()
        InitializeComponent()
        ' With no arguments, every look setting is whatever SetMDIStyleDefaults leaves in place.
        SetMDIStyleDefaults()

    End Sub
    ''' <summary>
    ''' SortedList keeps its keys in ascending order. Add throws on a key that is already present,
    ''' while assigning through the indexer replaces that key's value.
    ''' </summary>
    Private Zoomvalues As New SortedList(Of Integer, Integer)

End Class
