''' <summary>
''' Look of the workspace toolbar; WorkspaceForm.SetToolstripStyle picks the renderer from it.
''' </summary>
Public Enum AFTToolstripVisualStyle
    System
    Classic
    WindowwsXP
    OfficeXP
    Office2003Blue
    Office2003Olive
    Office2003Silver
    Office2007Black
    Office2007Blue
    Office2007Silver
    Office2010Black
    Office2010Blue
    Office2010Silver
End Enum
