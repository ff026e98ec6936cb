Option Strict Off
Option Explicit On
''' <summary>
''' Modal picker that reports its outcome through DialogResult and SelectedDBFilename. Only OK with
''' a filename other than "None" means a library was chosen.
''' </summary>
Friend Class DBSelect_Form
	Inherits System.Windows.Forms.Form

	'This form allows the user to browse or select a available database
	'for configuration. The user must select from the existing library files
	'or browse to a folder where a library file is located.

    Friend DBLoadType As DatabaseObject.dbcategoryEnum = DatabaseObject.dbcategoryEnum.dbcategoryEngineering
    ''' <summary>
    ''' Only entries whose source type is at or above this level are kept by LoadBDListFromExisting.
    ''' Load resets it to Internal after loading, so a caller's value applies to one load only.
    ''' </summary>
    Friend ShowStaticDBLevel As DatabaseObject.dbsourcetypeEnum = DatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal 'Shows only Privileged Databases
    ''' <summary>
    ''' Load sets this to "None", the same marker PromptForFileName returns when nothing was picked.
    ''' </summary>
    Friend SelectedDBFilename As String
    ''' <summary>
    ''' A caller that fills the list before showing the form sets this. Load then skips LoadDBList
    ''' and keeps the caller's list.
    ''' </summary>
    Friend DatabasesLoaded As Boolean = False

    ''' <summary>
    ''' All arrays below are used from index 1 to NumDBs, and index 0 is left unused. Each list
    ''' item's value is its index into these arrays.
    ''' </summary>
    Dim NumDBs As Integer 'Number of database avail
    Dim DBFilename() As String 'Database file name
    Dim DBType() As DatabaseObject.dbcategoryEnum 'Database type (energy, cost, internal, etc...)
    Dim DBDescription() As String 'Database description
    Dim DBEngLinkFilename() As String 'Database engineering link filename (for cost db's)
    Dim DBEngLinkDesc() As String 'Databease engineering link description (for cost db's)
    Dim DBLibFile() As DatabaseObject.dbsourcetypeEnum 'Type of database (built-in, addin, external, etc...)
    Dim DBIsPipeMaterial() As Boolean 'Is a database of pipe materials

    Private Sub DatabaseSelectionForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyAscii As Integer = CInt(eventArgs.KeyCode)
        Dim Index As Integer = eventArgs.KeyData \ &H10000

        ' Ctrl+K is swallowed here, and F1 opens the same help as the Help button.
        If eventArgs.Modifiers = CInt(System.Windows.Forms.Keys.Control) And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
            'No Action
        ElseIf KeyAscii = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())

        End If
    End Sub
    ''' <summary>
    ''' Copies the entries that pass the ShowStaticDBLevel filter, renumbered from 1 with no gaps. A
    ''' list value is therefore a position in this form's arrays, not in the source list. Each array
    ''' is sized to the full source count, which is enough even if every entry passes.
    ''' </summary>
    Friend Sub LoadBDListFromExisting(ByRef LocalNumBDs As Integer, ByRef LocalDBFilename() As String, ByRef LocalDBDescription() As String, ByRef LocalDBLibFile() As DatabaseObject.dbsourcetypeEnum, ByRef LocalDBIsPipeMaterial() As Boolean)
        'Fills database list from an existing list (for example, the global database list)

        Dim Index As Integer

        'Don't let an error here crash the program.
        If EXE_Mode = True Then On Error Resume Next

        'Redimension arrays...
        ReDim DBFilename(LocalNumBDs)
        ReDim DBDescription(LocalNumBDs)
        ReDim DBLibFile(LocalNumBDs)
        ReDim DBIsPipeMaterial(LocalNumBDs)

        LST_Databases.BindStart()
        NumDBs = 0
        For Index = 1 To LocalNumBDs
            ' For example, with the level at Internal, any entry whose source type ranks below
            ' Internal is dropped.
            If LocalDBLibFile(Index) >= ShowStaticDBLevel Then
                NumDBs = NumDBs + 1
                DBFilename(NumDBs) = LocalDBFilename(Index)
                DBDescription(NumDBs) = LocalDBDescription(Index)
                DBLibFile(NumDBs) = LocalDBLibFile(Index)
                DBIsPipeMaterial(NumDBs) = LocalDBIsPipeMaterial(Index)
                With LST_Databases
                    .AFTListAdd(DBDescription(NumDBs), NumDBs)
                End With
            End If
        Next
        LST_Databases.BindEnd()
        DatabasesLoaded = True


    End Sub

    Private Sub BTN_Browse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Browse.Click

        Dim NewDBFileFolder As String
        'Browse database directory for custom databases

        NewDBFileFolder = PromptForFileName(DBLoadType)
        ' A "None" result leaves the dialog open, so the user can still pick from the list.
        If NewDBFileFolder = "None" Then Exit Sub

        DialogResult = System.Windows.Forms.DialogResult.OK
        SelectedDBFilename = NewDBFileFolder
        Me.Close()

    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        HelpSource.AFTHelp(HelpSource.HelpEnum.Database_Manager).OpenHelpFile()
    End Sub

    Private Sub BTN_Select_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select.Click
        'Select database for use...
        Me.Close()
        System.Windows.Forms.Application.DoEvents()
        DialogResult = System.Windows.Forms.DialogResult.OK
        With LST_Databases
            ' The selected item's value is the 1-based array index given when the list was filled.
            SelectedDBFilename = DBFilename(LST_Databases.AFTListSelectedValue)
        End With
    End Sub

    ''' <summary>
    ''' When no list was preloaded, this falls back to engineering libraries at Internal level. The
    ''' information text is always the cost-association message, whatever type was loaded.
    ''' </summary>
    Private Sub DatabaseSelectionForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        CommonControls.SetFonts(Me)
        CommonControls.AddOrRemoveControlBox(Me, False)

        Dim load_message As String = "The Cost library must be associated with an Engineering library "

        load_message += "of components and materials. Please choose a engineering "
        load_message += "library to which this new cost library should be associated."
        'Reload database list (just in case...)
        If DatabasesLoaded = False Then
            DBLoadType = DatabaseObject.dbcategoryEnum.dbcategoryEngineering
            ShowStaticDBLevel = DatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
            LoadDBList()
            DatabasesLoaded = True
        End If

        ' Setting non-empty text raises TextChanged, which enlarges the form to 445.
        LBL_Information.Text = load_message
        ShowStaticDBLevel = DatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
        SelectedDBFilename = "None"

        'Disable select button
        BTN_Select.Enabled = False

        'Clear selected item to avoid displaying that selected
        'item when first loading the database type
        LST_Databases.SelectedItems.Clear()

    End Sub
    Private Sub LBL_Information_Change()
        'If we are going to display the information label...
        If Not String.IsNullOrEmpty(LBL_Information.Text) Then
            'Set the size of the form to allow the complete description of the library to be seen
            Me.Height = 427
        Else
            'Revert to original size
            Me.Height = 345
        End If
    End Sub

    ''' <summary>
    ''' The filename shown is trimmed to 80 characters. In EXE_Mode, errors here are ignored.
    ''' </summary>
    Private Sub LST_Databases_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Databases.SelectedIndexChanged
        'Enable ok button if a item is selected
        If EXE_Mode = True Then On Error Resume Next
        With LST_Databases
            If LST_Databases.SelectedIndex >= 0 Then
                LBL_Filename.Text = "Filename: " & TrimFileName(DBFilename(LST_Databases.AFTListSelectedValue), 80)
            End If
        End With
        ' Load clears the selection, so Select stays disabled until the user picks an entry.
        BTN_Select.Enabled = (LST_Databases.SelectedIndex >= 0)
    End Sub

    Private Sub LST_Databases_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Databases.DoubleClick
        If BTN_Select.Enabled Then BTN_Select_Click(BTN_Select, New System.EventArgs())

    End Sub

    ''' <summary>
    ''' Any DBLoadType other than Engineering or EnergyCost is loaded as a cost library. For
    ''' engineering, FindMaterialDBs runs after the engineering load, using the same count and
    ''' arrays.
    ''' </summary>
    Friend Sub LoadDBList()

        Dim Index As Integer
        'Loads engineering, cost or energy cost database list to the current database selection form...

        Me.ForeColor = System.Drawing.SystemColors.WindowText
        If EXE_Mode = True Then On Error Resume Next

        'Display waiting cursor
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The loaders are handed a count that starts at zero.
        NumDBs = 0
        If DBLoadType = DatabaseObject.dbcategoryEnum.dbcategoryEngineering Then
            'Load engineering database
            LoadAvailableEngDBs(ShowStaticDBLevel, NumDBs, DBFilename, DBDescription, DBLibFile, DBIsPipeMaterial)
            FindMaterialDBs(NumDBs, DBFilename, DBDescription, DBLibFile, DBIsPipeMaterial)
            LBL_Heading.Text = "Available Engineering Libraries"
        ElseIf DBLoadType = DatabaseObject.dbcategoryEnum.dbcategoryEnergyCost Then
            'Find energy cost database
            LoadAvailableEnergyCostDBs(ShowStaticDBLevel, NumDBs, DBFilename, DBDescription, DBLibFile)
            LBL_Heading.Text = "Available Energy Cost Libraries"
        Else
            'Load Cost database
            LoadAvailableCostDBs(NumDBs, DBFilename, DBType, DBDescription, DBEngLinkFilename, DBEngLinkDesc, DBLibFile)
            LBL_Heading.Text = "Available Cost Libraries"
        End If

        With LST_Databases
            .BindStart()
            For Index = 1 To NumDBs
                .AFTListAdd(DBDescription(Index), Index)
            Next
            .BindEnd()
        End With

        'Restore the arrow cursor
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub LBL_Information_TextChanged(sender As Object, e As EventArgs) Handles LBL_Information.TextChanged
        'If we are going to display the information label...
        If Not String.IsNullOrEmpty(LBL_Information.Text) Then
            'Set the size of the form to allow the complete description of the library to be seen
            Me.Height = 445
        Else
            'Revert to original size
            Me.Height = 368
        End If
    End Sub
End Class
