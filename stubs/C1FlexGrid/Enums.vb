' Stand-in for ComponentOne C1FlexGrid: the enumerations the program uses.
Namespace C1.Win.C1FlexGrid

    Public Enum HighLightEnum
        Never = 0
        Always = 1
        WithFocus = 2
        flexHighlightNever = 0
        flexHighlightAlways = 1
        flexHighlightWithFocus = 2
    End Enum

    Public Enum ShowSortPositionEnum
        None = 0
        Top = 1
        Bottom = 2
    End Enum

    Public Enum ShowButtonsEnum
        Never = 0
        WhenEditing = 1
        Always = 2
        AlwaysFixedOnly = 3
        Automatic = 4
    End Enum

    Public Enum TextAlignEnum
        LeftTop = 0
        LeftCenter = 1
        LeftBottom = 2
        CenterTop = 3
        CenterCenter = 4
        CenterBottom = 5
        RightTop = 6
        RightCenter = 7
        RightBottom = 8
        GeneralTop = 9
        GeneralCenter = 10
        GeneralBottom = 11
    End Enum

    Public Enum CheckEnum
        None = 0
        Checked = 1
        Unchecked = 2
        Grayed = 3
        TSChecked = 4
        TSUnchecked = 5
        TSGrayed = 6
    End Enum

    <Flags>
    Public Enum ClearFlags
        Content = 1
        Style = 2
        UserData = 4
        All = 7
    End Enum

    Public Enum FocusRectEnum
        None = 0
        Light = 1
        Heavy = 2
        Solid = 3
        Raised = 4
        Inset = 5
        flexFocusNone = 0
        flexFocusLight = 1
    End Enum

    <Flags>
    Public Enum EditFlags
        None = 0
        AutoSearch = 1
        CycleOnDoubleClick = 2
        MultiCheck = 4
        UseNumericEditor = 8
        ExitOnLeftRightKeys = 16
        DelayedCommit = 32
        All = 127
    End Enum

    Public Enum AllowDraggingEnum
        None = 0
        Columns = 1
        Rows = 2
        Both = 3
    End Enum

    Public Enum AllowSortingEnum
        None = 0
        SingleColumn = 1
        MultiColumn = 2
    End Enum

    Public Enum AllowResizingEnum
        None = 0
        Columns = 1
        Rows = 2
        Both = 3
    End Enum

    Public Enum AllowMergingEnum
        None = 0
        Free = 1
        RestrictRows = 2
        RestrictCols = 3
        RestrictAll = 4
        FixedOnly = 5
        Spill = 6
        Nodes = 7
    End Enum

    Public Enum DrawModeEnum
        Normal = 0
        OwnerDraw = 1
    End Enum

    <Flags>
    Public Enum AutoSizeFlags
        None = 0
        IgnoreHidden = 1
        SameSize = 2
    End Enum

    <Flags>
    Public Enum TreeStyleFlags
        None = 0
        Lines = 1
        Symbols = 2
        ButtonBar = 4
        Leaf = 8
        Simple = 3
        Complete = 7
    End Enum

    Public Enum VisualStyle
        Custom = 0
        System = 1
        Office2007Blue = 2
        Office2007Silver = 3
        Office2007Black = 4
        Office2010Blue = 5
        Office2010Silver = 6
        Office2010Black = 7
    End Enum

    <Flags>
    Public Enum ScrollFlags
        None = 0
        AlwaysVisible = 1
        ShowScrollTips = 2
    End Enum

    Public Enum DragModeEnum
        Manual = 0
        Automatic = 1
    End Enum

    <Flags>
    Public Enum DrawCellFlags
        Background = 1
        Border = 2
        Content = 4
        All = 7
    End Enum

    <Flags>
    Public Enum FileFlags
        None = 0
        IncludeFixedCells = 1
    End Enum

    Public Enum ShowThemedHeadersEnum
        None = 0
        Columns = 1
        Rows = 2
        Both = 3
    End Enum

End Namespace

Namespace C1.Win.C1FlexGrid.Util.BaseControls

    Public Enum BorderStyleEnum
        None = 0
        FixedSingle = 1
        Fixed3D = 2
        Light3D = 3
    End Enum

End Namespace

Namespace C1.Win.C1FlexGrid.Classic

    Public Enum CellPropertySettings
        flexcpText = 0
        flexcpTextStyle = 1
        flexcpAlignment = 2
        flexcpPicture = 3
        flexcpPictureAlignment = 4
        flexcpChecked = 5
        flexcpBackColor = 6
        flexcpForeColor = 7
        flexcpFloodPercent = 8
        flexcpFloodColor = 9
        flexcpFont = 10
        flexcpFontName = 11
        flexcpFontSize = 12
        flexcpFontBold = 13
        flexcpFontItalic = 14
        flexcpFontUnderline = 15
        flexcpFontStrikethru = 16
        flexcpFontWidth = 17
        flexcpValue = 18
        flexcpTextDisplay = 19
        flexcpData = 20
        flexcpCustomFormat = 21
        flexcpLeft = 22
        flexcpTop = 23
        flexcpWidth = 24
        flexcpHeight = 25
        flexcpVariantValue = 26
        flexcpRefresh = 27
        flexcpSort = 28
        flexcpExists = 29
    End Enum

    Public Enum CellCheckedSettings
        flexNoCheckbox = 0
        flexChecked = 1
        flexUnchecked = 2
        flexTSChecked = 3
        flexTSUnchecked = 4
        flexTSGrayed = 5
    End Enum

    Public Enum AlignmentSettings
        flexAlignLeftTop = 0
        flexAlignLeftCenter = 1
        flexAlignLeftBottom = 2
        flexAlignCenterTop = 3
        flexAlignCenterCenter = 4
        flexAlignCenterBottom = 5
        flexAlignRightTop = 6
        flexAlignRightCenter = 7
        flexAlignRightBottom = 8
        flexAlignGeneral = 9
    End Enum

    Public Enum PictureAlignmentSettings
        flexPicAlignLeftTop = 0
        flexPicAlignLeftCenter = 1
        flexPicAlignLeftBottom = 2
        flexPicAlignCenterTop = 3
        flexPicAlignCenterCenter = 4
        flexPicAlignCenterBottom = 5
        flexPicAlignRightTop = 6
        flexPicAlignRightCenter = 7
        flexPicAlignRightBottom = 8
        flexPicAlignStretch = 9
        flexPicAlignTile = 10
    End Enum

    Public Enum EditableSettings
        flexEDNone = 0
        flexEDKbd = 1
        flexEDKbdMouse = 2
    End Enum

    Public Enum AllowUserResizeSettings
        flexResizeNone = 0
        flexResizeColumns = 1
        flexResizeRows = 2
        flexResizeBoth = 3
        None = 0
    End Enum

    Public Enum ExplorerBarSettings
        flexExNone = 0
        flexExSort = 1
        flexExMove = 2
        flexExSortAndMove = 3
        flexExSortShow = 5
        flexExSortShowAndMove = 7
        flexExMoveRows = 8
        SortShow = 5
    End Enum

    Public Enum OutlineBarSettings
        flexOutlineBarNone = 0
        flexOutlineBarComplete = 1
        flexOutlineBarSimple = 2
        flexOutlineBarSymbols = 3
    End Enum

    Public Enum MergeSettings
        flexMergeNever = 0
        flexMergeFree = 1
        flexMergeRestrictRows = 2
        flexMergeRestrictColumns = 3
        flexMergeRestrictAll = 4
        flexMergeFixedOnly = 5
        flexMergeSpill = 6
        flexMergeOutline = 7
    End Enum

    Public Enum GridStyleSettings
        flexGridNone = 0
        flexGridFlat = 1
        flexGridInset = 2
        flexGridRaised = 3
        flexGridFlatHorz = 4
        flexGridFlatVert = 7
    End Enum

    Public Enum ClearWhatSettings
        flexClearEverything = 0
        flexClearText = 1
        flexClearFormatting = 2
        flexClearData = 3
    End Enum

    Public Enum ClearWhereSettings
        flexClearEverywhere = 0
        flexClearScrollable = 1
        flexClearSelection = 2
    End Enum

    Public Enum SelModeSettings
        flexSelectionFree = 0
        flexSelectionByRow = 1
        flexSelectionByColumn = 2
        flexSelectionListBox = 3
    End Enum

    Public Enum TabBehaviorSettings
        flexTabControls = 0
        flexTabCells = 1
    End Enum

    Public Enum AutoSizeSettings
        flexAutoSizeColWidth = 0
        flexAutoSizeRowHeight = 1
    End Enum

    Public Enum SortSettings
        flexSortNone = 0
        flexSortGenericAscending = 1
        flexSortGenericDescending = 2
        flexSortNumericAscending = 3
        flexSortNumericDescending = 4
        flexSortStringNoCaseAscending = 5
        flexSortStringNoCaseDescending = 6
        flexSortStringAscending = 7
        flexSortStringDescending = 8
    End Enum

    Public Enum FocusRectSettings
        flexFocusNone = 0
        flexFocusLight = 1
        flexFocusHeavy = 2
    End Enum

End Namespace
