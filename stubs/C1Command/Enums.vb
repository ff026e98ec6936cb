' Stand-in for ComponentOne C1Command: the enumerations the program uses.
Namespace C1.Win.C1Command

    Public Enum VisualStyle
        Custom = 0
        System = 1
        Office2007Blue = 2
        Office2007Silver = 3
        Office2007Black = 4
        Office2010Blue = 5
        Office2010Silver = 6
        Office2010Black = 7
        Windows7 = 8
        Office2003 = 9
        Classic = 10
        Office2007 = 11
        VS2012Light = 12
        Office2013 = 13
    End Enum

    Public Enum TabStyleEnum
        [Default] = 0
        Office2003 = 1
        Office2007 = 2
        Rounded = 3
        Sloping = 4
        Office = 5
        WindowsXP = 6
    End Enum

    <Flags>
    Public Enum ButtonLookFlags
        [Default] = 0
        Text = 1
        Image = 2
        TextAndImage = 3
    End Enum

    Public Enum LargeMenuDisplayEnum
        Auto = 0
        LargeImagesOnly = 1
        Always = 2
    End Enum

    Public Enum TabSizeModeEnum
        [Default] = 0
        Fit = 1
        FillToEnd = 2
        Fixed = 3
    End Enum

End Namespace
