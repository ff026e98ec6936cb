' Provides the floating window for the dock panel. On creation, if the active document is a
' WorkspaceForm, it closes the open form named "Tools" and ignores any error. Alt key presses are
' passed on to FORMMDI.KeyDownRemote. A press on the caption stores the pane's content as
' FORMMDI.FloatingForm and runs FORMMDI's active-content handler.
Imports System
Imports RENVEVIADock.Docking
Imports System.Windows.Forms
Imports System.Drawing

Friend Class RENVEVIAFloatWindow
    Inherits RENVEVIADock.Docking.FloatWindow
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const HTCAPTION As Integer = 2

    Friend Sub New(ByVal dockPanel As RENVEVIADock.Docking.DockPanel, ByVal pane As RENVEVIADock.Docking.DockPane)
        MyBase.New(dockPanel, pane)
        SetupMe()
    End Sub
    Friend Sub New(ByVal dockPanel As RENVEVIADock.Docking.DockPanel, ByVal pane As RENVEVIADock.Docking.DockPane, ByVal bounds As Rectangle)
        MyBase.New(dockPanel, pane, bounds)
        SetupMe()
    End Sub
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If e.Alt Then FORMMDI.KeyDownRemote(e)
    End Sub
    Sub SetupMe()
        If TypeOf (DockPanel.ActiveDocument) Is WorkspaceForm Then
            Try
                My.Application.OpenForms("Tools").Close()
            Catch ex As Exception
            End Try
        End If

    End Sub
    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        ' Acts only on a left-button press on the title bar, after the base class has handled the
        ' message. A single nested pane is used even when it is not the active document pane.
        If m.Msg = WM_NCLBUTTONDOWN AndAlso m.WParam.ToInt32() = HTCAPTION Then
            For i As Integer = 0 To NestedPanes.Count - 1
                If NestedPanes(i).IsActiveDocumentPane Or NestedPanes.Count = 1 Then
                    FORMMDI.FloatingForm = CType(NestedPanes(i).ActiveContent, Form)
                    FORMMDI.DockPanelMain_ActiveContentChanged(DockPanel, Nothing)
                End If
            Next
        End If
    End Sub

End Class
