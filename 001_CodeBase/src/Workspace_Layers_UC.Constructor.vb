Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraVerticalGrid
Imports MatLibArrow10.MatLibArrow10
Imports DevExpress.XtraTreeList.Nodes
''' <summary>
''' Ribbon Layer Set-up
''' </summary>
''' <remarks></remarks>
Partial Public Class Workspace_Layers_UC
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Required by the Windows Form Designer

#Region " MEMBERS"

    Private LayerVisibleClickedFlag As Boolean = False
    Private LayerEditableClickedFlag As Boolean = False
    Private PresetLinkClickedFlag As Boolean = False
    Private LoadFlag As Boolean = False
    Private ResizeFlag As Boolean = False

    Private PresetLoadInProgress As Boolean = False
    Private NodesLoading As Boolean = False
#End Region

    Public Sub New()
        InitializeComponent()
        ' The root nodes (color maps, standard) that LoadNodes and the tree's handlers expect.
        Initialize()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose call; on the finalizer path,
            ' where disposing is False, other managed objects may already be gone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base control is still released even when disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
