Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class DatabaseManagerForm
  Inherits System.Windows.Forms.Form

#Region "Controls"
#End Region

#Region "Database Variables"
  'Variables that contains the data used to fill the available and
  'connected database trees.
  'Variables for engineering databases

  'Variables for cost databases

  'Variables for energy cost databases
#End Region

#Region "Form Variables"
  'Form state variables.
#End Region

#Region "Routines to Add Databases"
  ''' <summary>
  ''' Adds a cost file and its parent engineering file, asking for or adding the parent when it is
  ''' not listed. Rejects duplicates, missing files and files with the wrong type or no sections.
  ''' </summary>
  Private Sub AddCostDB()
    'Adds a cost database to the manager and the project

    Dim FileName As String
    Dim Setting, FoundFlg, IsMEANSDB As Boolean
    Dim EngDBConnectString, strLine, DBLine, EngConnectString, EngFileName, EngDBDesc, CostDBLinkDesc As String
    Dim NewNode As TreeNode
    Dim Ans As MsgBoxResult
    Dim filenum As Integer
    Dim Found As Boolean
    Dim TestCostDB As CDatabaseObject
    Dim DBName As String
    Dim NumLines As Integer
    Dim Dummy As String
    Dim Heading As String
    Dim findex As Integer
    Dim Index As Integer
    Dim DBIndex As Integer
    Dim NewDBForm As New DatabaseSelectionForm

    ' In EXE_Mode every runtime error below is skipped and execution goes on at the next
    ' statement. Otherwise errors propagate to the caller.
    If EXE_Mode Then
      On Error Resume Next
    End If

    NumLines = 0
    Dummy = ""

    'Prompt for the cost database.
    FileName = PromptForFileName(CDatabaseObject.dbcategoryEnum.dbcategoryCost)

    ' "None" is the value PromptForFileName gives when no file is chosen.
    If FileName = "None" Then Exit Sub

    'Make sure that the selected database exists.
    If Not (FileExists(FileName)) Then
      MsgBox("The file you requested does not exist. Cost databases are created using the Cost Database Manager.", MsgBoxStyle.Exclamation, AFTAppName)
      Exit Sub
    End If

    'A MEANS cost database is identified by its file extension.
    If InStr(FileName, ".mcd", CompareMethod.Text) <> 0 Then
      IsMEANSDB = True
    Else
      IsMEANSDB = False
    End If

    'Make sure that the selected database is not already listed as a cost database.
    For Index = 1 To NumCostDBs
      ' Paths are compared upper-cased, so the same file typed with different case counts as a
      ' duplicate.
      If ToUpperAFT(Me.CostDBFilename(Index)) = ToUpperAFT(FileName) Then
        DBLine = "This cost database is already listed as available."
        MsgBox(DBLine, MsgBoxStyle.Exclamation, AFTAppName)
        Exit Sub
      End If
    Next Index

    'Make sure the selected database isn't already listed in available connected databases.
    DBName = GetDBName(FileName, IsMEANSDB)
    If GetDBIndex(DBName) > 0 Then
      DBLine = "This cost database is already listed as available."
      MsgBox(DBLine, MsgBoxStyle.Exclamation, AFTAppName)
      Exit Sub
    End If

    'Make sure that this is a legitimate cost database file.
    Found = False
    ' The file is opened shared and closed straight after the heading is loaded, so no handle
    ' stays open if the content is rejected.
    filenum = FreeFile()
    FileOpen(filenum, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
    Heading = "[GENERAL]"
    LoadHeadingData(filenum, Heading, findex, False, IsMEANSDB)
    FileClose(filenum)
    ' LoadHeadingData returns findex > 0 only when the [GENERAL] heading was found. GetInputLine
    ' then reads keys from the data already loaded, which is why it still works after FileClose.
    If findex > 0 Then
      Heading = "DatabaseType"
      GetInputLine(Heading, NumLines, strLine, Dummy)
      If NumLines > 0 Then
        If IsMEANSDB Then
          ' MEANS files must report DatabaseType 3 and other cost files 2. Any other value, or a
          ' missing key (NumLines = 0), rejects the file.
          If CInteger(strLine, False) = 3 Then
            Found = True
          End If
        Else
          If CInteger(strLine, False) = 2 Then
            Found = True
          End If
        End If

      End If
    End If
    If Not (Found) Then
      DBLine = "This is not a valid cost database."
      MsgBox(DBLine, MsgBoxStyle.Exclamation, AFTAppName)
      Exit Sub
    End If

    'Get the cost database's eng link data.
    Heading = "EngDataFileName"
    ' Both link keys default to "None" when absent. The matching loop below then compares against
    ' "None".
    GetInputLine(Heading, NumLines, strLine, Dummy)
    EngFileName = "None"
    If NumLines > 0 Then EngFileName = strLine
    Heading = "EngDataDescription"
    GetInputLine(Heading, NumLines, strLine, Dummy)
    EngDBDesc = "None"
    If NumLines > 0 Then EngDBDesc = strLine

    'Determine whether the database has sections.
    TestCostDB = New CDatabaseObject
    ' Connect string fields are "0", name, category, source type and description. If the cost file
    ' is connected further down, this same string, with its description brought up to date, gets
    ' ",None," and the engineering file name appended, so it must be built here first.
    EngConnectString = "0"
    If IsMEANSDB Then
      EngConnectString = EngConnectString & "," & GetDBName(FileName, True)
      EngConnectString = EngConnectString & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData)
    Else
      EngConnectString = EngConnectString & "," & GetDBName(FileName, False)
      EngConnectString = EngConnectString & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryCost)
    End If
    EngConnectString = EngConnectString & "," & ToSTR(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser)
    CostDBLinkDesc = EngDBDesc
    EngConnectString = EngConnectString & "," & EngDBDesc
    TestCostDB.ParseDBInfo(EngConnectString, FileName)
    ' IsValidDBFile(False) fails when the file has no database sections, even if the header check
    ' above passed.
    If Not (TestCostDB.IsValidDBFile(False)) Then
      DBLine = "This is not a valid cost database. It does not contain any database sections."
      MsgBox(DBLine, MsgBoxStyle.Exclamation, AFTAppName)
      TestCostDB = Nothing
      Exit Sub
    End If

    'Check for an available eng database to link the cost database.
    FoundFlg = False
    ' The loop stops at the first entry that matches on both file and description, on description
    ' only, or on file only. An earlier entry with a partial match wins over a later exact match.
    ' A partial match overwrites the other field with the listed value.
    For Index = 1 To NumEngDBs
      If EngDBFilename(Index) = EngFileName And EngDBDescription(Index) = EngDBDesc Then
        FoundFlg = True
        Exit For
      ElseIf EngDBDescription(Index) = EngDBDesc Then
        EngFileName = EngDBFilename(Index)
        FoundFlg = True
        Exit For
      ElseIf EngDBFilename(Index) = EngFileName Then
        EngDBDesc = EngDBDescription(Index)
        FoundFlg = True
        Exit For
      End If
    Next Index

    'If there isn't an eng database to link a cost database, then make sure that we have
    'something to link, or exit with instructions to add the specific database,
    If Not (FoundFlg) Then

      'Check for a file that has a link.
      If FileExists(EngFileName) Then

        DBLine = "The parent engineering database exists but is not listed as available."
        DBLine = DBLine & vbCrLf & "Do you want to add it also?"
        Ans = MsgBox(DBLine, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)

        'If the No button is pressed
        If Ans = MsgBoxResult.No Then
          Exit Sub

          'If the yes button is pressed
        Else

          'Add the database name and such to the end of the arrays
          'Increase the size of the array
          NumEngDBs = NumEngDBs + 1
          ' These arrays are 1-based and parallel, with index 0 unused. ReDim Preserve to the new
          ' count keeps entries 1 to count-1 and adds the last slot.
          ReDim Preserve EngDBFilename(NumEngDBs)
          ReDim Preserve EngDBDescription(NumEngDBs)
          ReDim Preserve EngDBSourceType(NumEngDBs)

          'Fill in the extra spot at the end of the array
          EngDBFilename(NumEngDBs) = EngFileName
          ' The description comes from the file name, not from the cost file's EngDataDescription.
          ' The check below keeps EngDBDesc in step so that the cost link and the connection use
          ' the same text.
          EngDBDescription(NumEngDBs) = GetDBName(EngDBFilename(NumEngDBs), False)
          EngDBSourceType(NumEngDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser

          'Add the Engineering database to the available engineering database tree.
          NewNode = TVW_AvailableDB.Nodes.Add(EngDBFilename(NumEngDBs), EngDBDescription(NumEngDBs), 1, 1)

          'Update the Eng description since it could have found a different one due to Eng filename.
          If EngDBDescription(NumEngDBs) <> EngDBDesc Then
            EngDBDesc = EngDBDescription(NumEngDBs)
          End If

          FoundFlg = True
        End If

      Else

        DBLine = "The parent engineering database cannot be found."
        DBLine = DBLine & vbCrLf & "Filename: " & EngFileName
        DBLine = DBLine & vbCrLf & "Description: " & EngDBDesc
        DBLine = DBLine & vbCrLf & "Please select the engineering database associated with this cost database."
        MsgBox(DBLine, MsgBoxStyle.Exclamation, AFTAppName)

        With NewDBForm
          'Load the dialog form and show it
          .DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
          .ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
          .LoadDBList()
          .ShowDialog(Me)

          'Check to see whether the user selects a database or not.
          If (.DialogResult = System.Windows.Forms.DialogResult.OK) Then
            'Use the selected database
          Else
            'The user canceled the form and we don't
            'ask them to add another database
            .Dispose()
            Return
          End If

          'Use the selected engineering database.
          EngFileName = .SelectedDBFilename
          ' As for the added parent above, the description is derived from the selected file name.
          EngDBDesc = GetDBName(EngFileName, False)
          FoundFlg = True
          .Dispose()
        End With
      End If

      'If there is one then connect them.
      If FoundFlg Then
        'Connect the engineering database to the project.
        EngDBConnectString = "0"
        EngDBConnectString = EngDBConnectString & "," & EngDBDesc
        EngDBConnectString = EngDBConnectString & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering)
        EngDBConnectString = EngDBConnectString & "," & ToSTR(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser)
        EngDBConnectString = EngDBConnectString & ",None"
        SetNewConnectedDB(EngDBConnectString, EngFileName)
      End If
    End If

    'If we have a linked eng database then add the cost database.
    If FoundFlg Then

      'Add the database name and such to the end of the arrays
      'Increase the size of the array
      NumCostDBs = NumCostDBs + 1

      ' All six cost arrays must be grown together, since every one is indexed by the same
      ' NumCostDBs position.
      ReDim Preserve CostDBFilename(NumCostDBs)
      ReDim Preserve CostDBType(NumCostDBs)
      ReDim Preserve CostDBDescription(NumCostDBs)
      ReDim Preserve CostDBEngLinkFilename(NumCostDBs)
      ReDim Preserve CostDBEngLinkDesc(NumCostDBs)
      ReDim Preserve CostDBSourceType(NumCostDBs)

      'Fill in the extra spot at the end of the array
      CostDBFilename(NumCostDBs) = FileName
      If IsMEANSDB Then
        CostDBType(NumCostDBs) = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData
      Else
        CostDBType(NumCostDBs) = CDatabaseObject.dbcategoryEnum.dbcategoryCost
      End If

      CostDBEngLinkFilename(NumCostDBs) = EngFileName
      CostDBEngLinkDesc(NumCostDBs) = EngDBDesc
      CostDBDescription(NumCostDBs) = GetDBName(FileName, IsMEANSDB)
      'Since we are opening a new cost database from an external source,
      'this is a user database.
      CostDBSourceType(NumCostDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser

      'Add the cost database to the available cost database tree.
      NewNode = AddNodeToTreeView(TVW_AvailableDB, EngFileName, CostDBFilename(NumCostDBs), CostDBDescription(NumCostDBs), 4, Nothing)
      With TVW_AvailableDB
        ' Focus is only requested when the tree can take it.
        If .Enabled And .Visible Then .Focus()
      End With
      NewNode.TreeView.SelectedNode = NewNode
      ' Calling the click handler directly refreshes the detail fields for the new node as if the
      ' user had clicked it.
      TVW_AvailableDB_NodeClick(TVW_AvailableDB, New TreeNodeMouseClickEventArgs(NewNode, Windows.Forms.MouseButtons.Left, 1, 0, 0))
    End If

    'See if the parent engineering database is used by the project.
    Setting = False
    For DBIndex = 1 To NumDatabases
      If EngDBDesc = DatabaseObj(DBIndex).Description Then
        Setting = True
        Exit For
      End If
    Next DBIndex

    'Make the cost and eng database connection line.
    If Setting Then
      ' The appended fields turn the section-test string into the cost-to-engineering connection
      ' line. In this line the parent file name is the last field.
      EngConnectString = Strings.Left(EngConnectString, Len(EngConnectString) - Len(CostDBLinkDesc)) & EngDBDesc & ",None"
      EngConnectString = EngConnectString & "," & EngFileName
      SetNewConnectedDB(EngConnectString, FileName)
    End If

    'Set the memory variable to nothing.
    TestCostDB = Nothing

    'Set the node to nothing.
    NewNode = Nothing

    'A flag to indicate that the database information has been changed.
    AvailableChanged = True

  End Sub

  ''' <summary>
  ''' Adds an energy cost file and connects it directly. It has no parent link.
  ''' </summary>
  Private Sub AddEnergyCostDB()
    'Adds an energy cost database to the manager and the project

    Dim FileName As String
    Dim NewNodeECD As TreeNode
    Dim Index As Integer
    Dim DBLine As String
    Dim TestEnergyCostDB As CDatabaseObject
    Dim DBName As String

    If EXE_Mode Then
      On Error Resume Next
    End If

    'Prompt for the energy cost database.
    FileName = PromptForFileName(CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost)

    If FileName = "None" Then Exit Sub

    'Make sure that the selected database exists.
    If Not (FileExists(FileName)) Then
      MsgBox("The file you requested does not exist.", MsgBoxStyle.Exclamation, AFTAppName)
      Exit Sub
    End If

    'Make sure that the selected database is not already listed as an energy cost database.
    For Index = 1 To NumEnergyCostDBs
      If ToUpperAFT(EnergyDBFilename(Index)) = ToUpperAFT(FileName) Then
        DBLine = "This energy cost database is already listed as available."
        MsgBox(DBLine, MsgBoxStyle.Exclamation, AFTAppName)
        Exit Sub
      End If
    Next Index

    'Make sure the selected database isn't already listed in available connected databases.
    DBName = GetDBName(FileName, False)
    If GetDBIndex(DBName) > 0 Then
      DBLine = "This energy cost database is already listed as available."
      MsgBox(DBLine, MsgBoxStyle.Exclamation, AFTAppName)
      Exit Sub
    End If

    'Determine whether the database has sections.
    TestEnergyCostDB = New CDatabaseObject
    ' The description field is "None". This same string is passed to SetNewConnectedDB below.
    Dim EngConnectString As String = "0"
    EngConnectString = EngConnectString & "," & GetDBName(FileName, False)
    EngConnectString = EngConnectString & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost)
    EngConnectString = EngConnectString & "," & ToSTR(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser)
    EngConnectString = EngConnectString & "," & "None"
    TestEnergyCostDB.ParseDBInfo(EngConnectString, FileName)
    If Not (TestEnergyCostDB.IsValidDBFile(False)) Then
      DBLine = "This is not a valid energy cost database. It does not contain any database sections."
      MsgBox(DBLine, MsgBoxStyle.Exclamation, AFTAppName)
      TestEnergyCostDB = Nothing
      Exit Sub
    End If

    'Add the database name and such to the end of the arrays
    'Increase the size of the array
    NumEnergyCostDBs = NumEnergyCostDBs + 1
    ReDim Preserve EnergyDBFilename(NumEnergyCostDBs)
    ReDim Preserve EnergyDBDescription(NumEnergyCostDBs)
    ReDim Preserve EnergyDBSourceType(NumEnergyCostDBs)

    'Fill in the extra spot at the end of the array
    EnergyDBFilename(NumEnergyCostDBs) = FileName
    EnergyDBDescription(NumEnergyCostDBs) = GetDBName(EnergyDBFilename(NumEnergyCostDBs), False)
    EnergyDBSourceType(NumEnergyCostDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser

    'Add the energy cost database to the available database tree.
    NewNodeECD = TVW_AvailableDB.Nodes.Add(EnergyDBFilename(NumEnergyCostDBs), EnergyDBDescription(NumEnergyCostDBs), 8)

    With TVW_AvailableDB
      If .Enabled And .Visible Then .Focus()
    End With
    NewNodeECD.TreeView.SelectedNode = NewNodeECD
    TVW_AvailableDB_NodeClick(TVW_AvailableDB, New TreeNodeMouseClickEventArgs(NewNodeECD, Windows.Forms.MouseButtons.Left, 1, 0, 0))

    SetNewConnectedDB(EngConnectString, FileName)

    'Set the memory variable to nothing.
    TestEnergyCostDB = Nothing

    'Set the node to nothing.
    NewNodeECD = Nothing

    'A flag to indicate that the database information has been changed.
    AvailableChanged = True

  End Sub

  ''' <summary>
  ''' Adds an engineering file as a top-level node and connects it to the project.
  ''' </summary>
  Private Sub AddEngineeringDB()
    'Adds an engineering database to the manager and the project

    Dim FileName As String
    Dim NewNodeED As TreeNode
    Dim Index As Integer
    Dim DBLine As String
    Dim TestEngDB As CDatabaseObject
    Dim DBName As String

    If EXE_Mode Then
      On Error Resume Next
    End If

    'Prompt for the engineering database.
    FileName = PromptForFileName(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering)

    If FileName = "None" Then Exit Sub

    'Make sure that the selected database exists.
    If Not (FileExists(FileName)) Then
      MsgBox("The file you requested does not exist.", MsgBoxStyle.Exclamation, AFTAppName)
      Exit Sub
    End If

    'Make sure that the selected database is not already listed as an engineering database.
    For Index = 1 To NumEngDBs
      If ToUpperAFT(EngDBFilename(Index)) = ToUpperAFT(FileName) Then
        DBLine = "This engineering database is already listed as available."
        MsgBox(DBLine, MsgBoxStyle.Exclamation, AFTAppName)
        Exit Sub
      End If
    Next Index

    'Make sure the selected database isn't already listed in available connected databases.
    DBName = GetDBName(FileName, False)
    If GetDBIndex(DBName) > 0 Then
      DBLine = "This engineering database is already listed as available."
      MsgBox(DBLine, MsgBoxStyle.Exclamation, AFTAppName)
      Exit Sub
    End If

    'Determine whether the database has sections.
    TestEngDB = New CDatabaseObject
    Dim EngConnectString As String = "0"
    EngConnectString = EngConnectString & "," & GetDBName(FileName, False)
    EngConnectString = EngConnectString & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering)
    EngConnectString = EngConnectString & "," & ToSTR(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser)
    EngConnectString = EngConnectString & "," & "None"
    TestEngDB.ParseDBInfo(EngConnectString, FileName)
    If Not (TestEngDB.IsValidDBFile(False)) Then
      DBLine = "This is not a valid engineering database. It does not contain any database sections."
      MsgBox(DBLine, MsgBoxStyle.Exclamation, AFTAppName)
      TestEngDB = Nothing
      Exit Sub
    End If

    'Add the database name and such to the end of the arrays
    'Increase the size of the array
    NumEngDBs = NumEngDBs + 1
    ReDim Preserve EngDBFilename(NumEngDBs)
    ReDim Preserve EngDBDescription(NumEngDBs)
    ReDim Preserve EngDBSourceType(NumEngDBs)

    'Fill in the extra spot at the end of the array
    EngDBFilename(NumEngDBs) = FileName
    EngDBDescription(NumEngDBs) = GetDBName(EngDBFilename(NumEngDBs), False)
    EngDBSourceType(NumEngDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser

    'Add the Engineering database to the available engineering database tree.
    NewNodeED = TVW_AvailableDB.Nodes.Add(EngDBFilename(NumEngDBs), EngDBDescription(NumEngDBs), 1, 1)
    With TVW_AvailableDB
      If .Enabled And .Visible Then .Focus()
    End With

    NewNodeED.TreeView.SelectedNode = NewNodeED
    TVW_AvailableDB_NodeClick(TVW_AvailableDB, New TreeNodeMouseClickEventArgs(NewNodeED, Windows.Forms.MouseButtons.Left, 1, 0, 0))

    SetNewConnectedDB(EngConnectString, FileName)

    'Set the memory variable to nothing.
    TestEngDB = Nothing

    'Set the node to nothing.
    NewNodeED = Nothing

    'A flag to indicate that the database information has been changed.
    AvailableChanged = True

  End Sub
#End Region

#Region "Enabling Routines"
  'Enables the cost database information fields.
  Private Sub EnableCostDBInfoFields(ByRef Setting As Boolean)

    If EXE_Mode Then
      On Error Resume Next
    End If

    'Enable global multipliers
    LBL_Global.Enabled = Setting
    ' Only the scrollable cells are cleared when disabling, so fixed header cells keep their text.
    CommonControls.EnableGrid(GRD_GlobalMultipliers, Setting, False)
    If Not (Setting) Then GRD_GlobalMultipliers.Clear(ClearWhereSettings.flexClearScrollable, ClearWhatSettings.flexClearText)

    'And Default User Cost Unity
    BTN_UserCostUnity.Enabled = Setting

    'Enable ScaleTableFlag commands
    LBL_ScaleTableFlags.Enabled = Setting
    CHK_ScaleTableFlags_PumpPower.Enabled = Setting
    CHK_ScaleTableFlags_ControlValveCv.Enabled = Setting

    'Comments
    LBL_Comment.Enabled = Setting

    ' ActiveCostDBIndex 0 means no cost database is active. Clearing the list selection keeps the
    ' list consistent with that.
    If Not Setting Then
      ActiveCostDBIndex = 0
      DirectCast(LST_CostDatabases, ListBox).SelectedIndex = -1
    End If

  End Sub
#End Region

End Class
