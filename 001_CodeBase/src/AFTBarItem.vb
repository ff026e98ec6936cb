''' <summary>
''' What AFTBarSubItem and AFTBarButtonItem share, so a toolbar or menu item can be set without
''' knowing which of the two it is.
''' </summary>
Public Interface AFTBarItem
    Property Enabled As Boolean
    Property Visible As Boolean
    Property Checked As Boolean
    Property Pressed As Boolean
    Property Text As String
    Property Image As Image
    Property UserData As Object
    Property ToolTipText As String
    Property Delimiter As Boolean
End Interface
