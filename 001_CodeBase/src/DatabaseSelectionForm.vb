''' <summary>
''' A modal dialog lets the user pick a database file, either from a list or by browsing. The list
''' comes from one of two sources. A caller can fill it with LoadBDListFromExisting before showing
''' the form, which sets DatabasesLoaded. Otherwise Load calls LoadDBList to gather the available
''' databases of the DBLoadType category. The parallel arrays are filled from index 1 to NumDBs, and
''' each list item carries its array index as its value, so a selection maps straight back to
''' DBFilename. The caller reads DialogResult and SelectedDBFilename, which stays "None" until
''' Select or Browse sets it.
''' </summary>
Friend Class DatabaseSelectionForm

    Public DBLoadType As CDatabaseObject.dbcategoryEnum = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
    Public ShowStaticDBLevel As CDatabaseObject.dbsourcetypeEnum = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
    Public SelectedDBFilename As String
    ''' <summary>
    ''' When this is True, Load skips LoadDBList, so a list filled beforehand by
    ''' LoadBDListFromExisting is kept.
    ''' </summary>
    Public DatabasesLoaded As Boolean = False
    ''' <summary>
    ''' This is the count of used array slots. Index 0 of every array is never filled.
    ''' </summary>
    Private NumDBs As Integer
    Private DBFilename() As String
    Private DBType() As CDatabaseObject.dbcategoryEnum
    Private DBDescription() As String
    Private DBEngLinkFilename() As String
    Private DBEngLinkDesc() As String
    Private DBLibFile() As CDatabaseObject.dbsourcetypeEnum

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Initialize the auto list controls all forms should have
        'ListCount ListIndex ItemData AddItem Clear List RemoveItem
        CommonControls.InitListControls(Me)
    End Sub

    '--------------------------------------------------------------------------------------
    Private Sub DatabaseSelectionForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' The modifier flags sit above bit 16 of KeyData, so integer division leaves only them.
        ' For example, Ctrl+K is &H2004B, and &H2004B \ &H10000 = 2.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then

        ElseIf KeyCode = 112 Then

            ' Key code 112 is F1, so F1 opens the same help topic as the Help button.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If

    End Sub
    Public Sub LoadBDListFromExisting(ByRef LocalNumBDs As Integer, ByRef LocalDBFilename() As String, _
            ByRef LocalDBDescription() As String, ByRef LocalDBLibFile() As CDatabaseObject.dbsourcetypeEnum)
        If EXE_Mode Then On Error Resume Next
        Dim ItemNum As Integer
        ' At most LocalNumBDs entries can pass the filter, so sizing to the input count is enough.
        ' Slots past NumDBs stay empty.
        ReDim DBFilename(LocalNumBDs)
        ReDim DBDescription(LocalNumBDs)
        ReDim DBLibFile(LocalNumBDs)
        LST_Databases.BindStart()
        NumDBs = 0
        For ItemNum = 1 To LocalNumBDs
            ' Entries whose source type is below ShowStaticDBLevel are dropped, and the rest are
            ' packed down. For example, with three inputs where the second fails the test,
            ' positions 1 and 2 hold inputs 1 and 3.
            If LocalDBLibFile(ItemNum) >= ShowStaticDBLevel Then
                NumDBs = NumDBs + 1
                DBFilename(NumDBs) = LocalDBFilename(ItemNum)
                DBDescription(NumDBs) = LocalDBDescription(ItemNum)
                DBLibFile(NumDBs) = LocalDBLibFile(ItemNum)
                With LST_Databases
                    ' The value is the packed position NumDBs, not ItemNum, because selection
                    ' handlers index DBFilename with it.
                    .AFTListAdd(DBDescription(NumDBs), NumDBs)
                End With
            End If
        Next ItemNum
        LST_Databases.BindEnd()
        DatabasesLoaded = True
    End Sub
    Private Sub BTN_Browse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Browse.Click
        Dim Selection As String
        Selection = PromptForFileName(DBLoadType)
        ' The string "None" is treated as a cancelled browse, so the dialog stays open.
        Select Case Selection
            Case "None" ' No selection of file made

            Case Else
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.SelectedDBFilename = Selection
                Me.Close()
        End Select
    End Sub
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Dialog.Get_Help(511)
    End Sub
    Private Sub BTN_Select_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select.Click
        Me.Close()
        System.Windows.Forms.Application.DoEvents()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        With LST_Databases
            ' The list's selected value is the 1-based array index that was stored when the item
            ' was added.
            Me.SelectedDBFilename = DBFilename(LST_Databases.AFTListSelectedValue)
        End With
    End Sub
    Private Sub DatabaseSelectionForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Information As String
        SetFonts(Me)
        AddOrRemoveControlBox(Me, False)
        Information = "The Cost database must be associated with an Engineering database "
        Information = Information & "of components and materials. Please choose a engineering "
        Information = Information & "database to which this new cost database should be associated."
        ' Without a preloaded list, the category and source level are forced to Engineering and
        ' Internal, which replaces any values the caller set before showing the form.
        If Not DatabasesLoaded Then
            DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
            ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
            LoadDBList()
            DatabasesLoaded = True
        End If
        LBL_Information.Text = Information
        ' we just want user EDBs and Basecase CDBs
        ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
        ' Select stays disabled until SelectedIndexChanged sees a selection, so a fresh dialog
        ' cannot return a filename without a choice.
        SelectedDBFilename = "None"
        BTN_Select.Enabled = False
        LST_Databases.SelectedItems.Clear()
    End Sub

    '--------------------------------------------------------------------------------------
    Private Sub LBL_Information_Change()
        If Len(LBL_Information.Text) > 0 Then
            Me.Height = 427
        Else
            Me.Height = 345
        End If
    End Sub

    Private Sub LST_Databases_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Databases.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next
        With LST_Databases
            ' SelectedIndex is -1 when nothing is selected, and reading the selected value then
            ' could index the arrays wrongly.
            If LST_Databases.SelectedIndex >= 0 Then
                LBL_Filename.Text = "Filename: " & TrimFileName(DBFilename(LST_Databases.AFTListSelectedValue), 80)
            End If
        End With
        BTN_Select.Enabled = LST_Databases.SelectedIndex >= 0
    End Sub

    '--------------------------------------------------------------------------------------
    Private Sub LST_Databases_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Databases.DoubleClick
        ' Double-click acts only when Select is enabled, that is, when an item is selected.
        If BTN_Select.Enabled Then BTN_Select_Click(BTN_Select, New System.EventArgs())
    End Sub
    '--------------------------------------------------------------------------------------
    Public Sub LoadDBList()
        Dim ItemNum As Integer
        Dim DBFNamePath As String
        Me.ForeColor = SystemColors.WindowText
        If EXE_Mode Then On Error Resume Next
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        NumDBs = 0
        If DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering Then
            ' FindMaterialDBs adds to the same arrays and NumDBs, so material databases are listed
            ' after the engineering ones.
            LoadAvailableEngDBs(ShowStaticDBLevel, NumDBs, DBFilename, DBDescription, DBLibFile)
            FindMaterialDBs(NumDBs, DBFilename, DBDescription, DBLibFile)
            LBL_Heading.Text = "Available Engineering Databases"
        ElseIf DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost Then
            LoadAvailableEnergyCostDBs(ShowStaticDBLevel, NumDBs, DBFilename, DBDescription, DBLibFile)
            LBL_Heading.Text = "Available Energy Cost Databases"
        Else
            LoadAvailableCostDBs(NumDBs, DBFilename, DBType, DBDescription, DBEngLinkFilename, DBEngLinkDesc, DBLibFile)
            LBL_Heading.Text = "Available Cost Databases"
            ' check to see if there is a base case CDB available
            If ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeKBase Then
                If Not EmptyString(COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).KBaseOutputFileName) Then
                    DBFNamePath = COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).KBaseOutputFileNameFullPath
                    If FileExists(DBFNamePath) Then
                        NumDBs = NumDBs + 1
                        ' Every parallel array grows by one together, with Preserve keeping the
                        ' earlier entries, so index NumDBs lines up across all six arrays.
                        ReDim Preserve DBFilename(NumDBs)
                        ReDim Preserve DBType(NumDBs)
                        ReDim Preserve DBDescription(NumDBs)
                        ReDim Preserve DBEngLinkFilename(NumDBs)
                        ReDim Preserve DBEngLinkDesc(NumDBs)
                        ReDim Preserve DBLibFile(NumDBs)
                        DBFilename(NumDBs) = DBFNamePath
                        DBType(NumDBs) = CDatabaseObject.dbcategoryEnum.dbcategoryKBaseCostData
                        DBDescription(NumDBs) = GetDBName(DBFNamePath, False)
                        DBEngLinkFilename(NumDBs) = "None"
                        DBEngLinkDesc(NumDBs) = "None"
                        DBLibFile(NumDBs) = CType(-1, CDatabaseObject.dbsourcetypeEnum)
                    End If
                End If
            End If
        End If
        With LST_Databases
            .BindStart()
            ' The item values run from 1 to NumDBs, matching the array indexes that Select and
            ' SelectedIndexChanged look up.
            For ItemNum = 1 To NumDBs
                .AFTListAdd(DBDescription(ItemNum), ItemNum)
            Next ItemNum
            .BindEnd()
        End With
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub LBL_Information_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_Information.TextChanged
        ' Load always sets a non-empty message, so each time the form loads it is resized to 445.
        If Len(LBL_Information.Text) > 0 Then
            Me.Height = 445
        Else
            Me.Height = 368
        End If
    End Sub
End Class
