Imports RENVEVIADock.Docking
Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' Makes the dock panel create an RENVEVIAFloatWindow for every floating window, with or without
''' explicit bounds, when set as its float window factory.
''' </summary>
Friend Class FloatWindowFactory
    Implements DockPanelExtender.IFloatWindowFactory

    Public Function CreateFloatWindow(ByVal dockPanel As RENVEVIADock.Docking.DockPanel, ByVal pane As RENVEVIADock.Docking.DockPane) As RENVEVIADock.Docking.FloatWindow Implements RENVEVIADock.Docking.DockPanelExtender.IFloatWindowFactory.CreateFloatWindow
        Return New RENVEVIAFloatWindow(dockPanel, pane)
    End Function

    Public Function CreateFloatWindow(ByVal dockPanel As RENVEVIADock.Docking.DockPanel, ByVal pane As RENVEVIADock.Docking.DockPane, ByVal bounds As Rectangle) As RENVEVIADock.Docking.FloatWindow Implements RENVEVIADock.Docking.DockPanelExtender.IFloatWindowFactory.CreateFloatWindow
        Return New RENVEVIAFloatWindow(dockPanel, pane, bounds)
    End Function
End Class
