' Builds the color-map settings panel for one workspace layer. The constructor records the layer
' and its visibility, then the Load handler resolves the layer's ColorMapInfo, fills the lists,
' calls LoadColorMap and refreshes the min/max text and button states before showing the panel.
' LocalColorMapInfo is also stored in ColorMapInfoByLayer, so edits made through it are seen under
' this LayerID. Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Partial Friend Class WorkspaceLayers_ColorMap_Form
    Inherits System.Windows.Forms.UserControl

    Friend AFTComboBoxesInitialized As Boolean = False
    Friend AFTListBoxesInitialized As Boolean = False
    Private Oper(4) As String
    Private FontArray(3) As System.Drawing.Font
    Private IsLayerVisible As Boolean = False

    ' Ranges
    Private Max As Single = 0
    Private Min As Single = 0
    Private MaxForDigits As Single = 0
    Private MinForDigits As Single = 0

    Private ParamGroupAvailable As New List(Of OutputParamGroupEnum)
    Private GroupEnumByParameterName As New Dictionary(Of String, OutputParamGroupEnum)

    Private LoadingColorMap As Boolean = False

    Private TTController As New DevExpress.Utils.ToolTipController

    Public Sub New(ByVal LayerIDIn As Integer)

        InitializeComponent()

        LayerID = LayerIDIn

        ' If several rows match, IsLayerVisible ends up reflecting the last one; if none match, it
        ' stays False.
        For Each CurrLayer As Workspace_Layers_DS.LayerRow In WorkspaceLayersDS.Layer.Select("LayerID = " & LayerID)

            If CurrLayer.LayerVisible = True Then
                IsLayerVisible = True
            Else
                IsLayerVisible = False

            End If

        Next

    End Sub

    Private Sub VisualOptionsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Sets Font size
        SetFonts(Me)

        ' Initialize Graphic Options
        Me.OPT_DisplayJcts_All.Checked = True
        Me.OPT_DisplayPipes_All.Checked = True

        ' The panel stays hidden until setup finishes at the end of this handler.
        Me.Visible = False

        ' Oper string
        ReDim Oper(4)

        ' 08/21/06: Adding show buttons to the color bin grid.
        Me.GRD_ColorMap.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always

        If EXE_Mode = True Then
            ' Only in EXE_Mode do errors in the rest of this handler skip to the next statement
            ' instead of being raised.
            On Error Resume Next
        End If

        Me.Size = New System.Drawing.Point(755, 680)

        Call ArrangeForm()

        LoadFlag = True

        ' Arrange Oper string for Option parsing
        Oper(0) = "<"
        Oper(1) = "<="
        Oper(2) = "="
        Oper(3) = ">="
        Oper(4) = ">"

        ' Check to see if there is a colormap specifically for this layer and if so use that as the LocalColorMapInfo.
        LocalColorMapInfo = LayerGetColorMapInfoForCurrentLayer(LayerID)

        ' With no layer-specific map, a new ColorMapInfo is created and stored, replacing any
        ' entry already held under this LayerID.
        If LocalColorMapInfo Is Nothing Then
            LocalColorMapInfo = New ColorMapInfo

            If ColorMapInfoByLayer.ContainsKey(LayerID) = False Then
                ColorMapInfoByLayer.Add(LayerID, LocalColorMapInfo)
            Else
                ColorMapInfoByLayer.Item(LayerID) = LocalColorMapInfo
            End If

        End If

        ' For the color map just use the workspace global font
        If VisualOutput.Font Is Nothing Then
            VisualOutput.Font = WorkspacePref.Font
        End If

        CMB_NumberOfConditions.BindStart()
        ' Offers 2 through 10 conditions, each using the number as both value and display text.
        For IndexNum As Integer = 2 To 10
            CMB_NumberOfConditions.AFTListAdd(IndexNum, IndexNum)
        Next
        CMB_NumberOfConditions.BindEnd()

        Call LoadColorMap()

        ' Min/max text is refreshed only when a unit is selected.
        If CMB_Units.AFTListSelectedNameText() <> "" Then
            Call UpdateMinMaxText()
        End If

        EnableOrDisableButtons()

        Cursor.Current = Cursors.Default
        Me.Visible = True
        LoadFlag = False

    End Sub

    Private Sub EnableOrDisableButtons()

        ' This sub enables or disables the color map buttons.

        Me.BTN_ReverseColorSpread.Enabled = (Me.GRD_ColorMap.Rows > 2)

        Me.BTN_RemoveColor_ClearAll.Enabled = (Me.GRD_ColorMap.Rows > 1)
        Me.BTN_RemoveColor_RemoveSetting.Enabled = (Me.GRD_ColorMap.Rows > 1)

        ' Once user input exists, the condition count is locked.
        Me.CMB_NumberOfConditions.Enabled = (Me.LocalColorMapInfo.UserInputExists = False)

    End Sub

End Class
