Imports DevExpress.XtraBars

Friend Module AFTBarModule
    ''' <summary>
    ''' If the bar has no control yet, this call does nothing.
    ''' </summary>
    Friend Sub AFTBarEnable(ByVal tb As Bar, ByVal enabled As Boolean)
        Dim wn As Windows.Forms.Control = tb.GetBarControl
        If wn Is Nothing Then
            Exit Sub
        End If
        wn.Enabled = enabled
    End Sub

    ''' <summary>
    ''' The same for the main window's toolbars, menus and status bars, which are controls themselves.
    ''' </summary>
    Friend Sub AFTBarEnable(ByVal tb As Windows.Forms.Control, ByVal enabled As Boolean)
        tb.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Reports False when the bar has no control, whatever it will later be set to.
    ''' </summary>
    Friend Function AFTBarEnabled(ByVal tb As Bar) As Boolean
        Dim wn As Windows.Forms.Control = tb.GetBarControl
        If wn Is Nothing Then
            Return False
        End If
        Return wn.Enabled
    End Function

    Friend Sub AddToolBar(ByVal barDockControlTop As StandaloneBarDockControl, ByVal toolbar As Bar)
        toolbar.CanDockStyle = BarCanDockStyle.Standalone
        toolbar.StandaloneBarDockControl = barDockControlTop
        toolbar.Visible = True

        ' The dock height is fixed at 30 however many toolbars are added.
        barDockControlTop.Height = 30
    End Sub

    ''' <summary>
    ''' Docks one of the main window's toolbars at the top of the container.
    ''' </summary>
    Friend Sub AddToolBar(ByVal Container As Windows.Forms.Control, ByVal toolbar As Windows.Forms.Control)
        toolbar.Dock = Windows.Forms.DockStyle.Top
        Container.Controls.Add(toolbar)
        toolbar.Visible = True
    End Sub
End Module
