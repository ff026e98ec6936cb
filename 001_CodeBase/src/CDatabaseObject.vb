' Holds the connection settings of one database file: a status for each data section 1 to 23, the
' category, source type, description, file name and parent database, and, for cost databases, ten
' user cost multipliers and two scale table flags. ParseDBInfo fills the object from a
' comma-separated info string, or from an older fixed-width form. Given a file name, it then scans
' the file's bracketed headings through SetInternalFields. BuildDBString writes the same comma
' layout back. Status edits go through a working copy: InitTempFields fills it, SetTempField and
' SelectDBSections use it, and TransferTempFields commits it. The fill routines list sections in
' list and combo controls by heading text and display name.
Option Strict Off
Option Explicit On
Friend Class CDatabaseObject
	
	' Creates and stores an object of database properties
	
	' The structure for the database object is as follows: (The actual memory location of any element is different)
	'All of these elements can be read and set by other objects
	'The elements are accessed as if the were all different variables
	'DBObject properties
	'   mvarFields, elements 1..NumberOfFields
	'   mvarDBCategory (Engineering, cost)
	'   mvarDBSourceType (Local User, Network User)
	'   mvarDBParentDesc
	'   mvarDBParentFile
	'   mvardescription (User Name string)
	'   mvarfilename
	'DBObject methods
	'        SetInternalFields (Filename)
	'        BuildDBString
	'        ParseDBInfo DBInfoString as String, optional FileName
	'        NumberOfFields
	'        NumberOfFieldsConnectedOrInactive
	'        DBName (Name identifying database, description)
	
	Public Enum dbFieldStatusEnum
		''' <summary>
		''' Section status codes. SetInternalFields raises Unavailable (-1) to NotConnected (0) when
		''' the section's heading is in the file. Connected and Inactive are the only two states
		''' BuildDBString writes out and NumberOfFieldsConnectedOrInactive counts.
		''' </summary>
		dbFieldUnavailable = -1
		dbFieldNotConnected = 0
		dbFieldConnected = 1
		dbFieldInactive = 2
	End Enum
	
	Public Enum dbFieldTypes
		'These are the different datasections for database files
		' NOTE:  The order and values of the following must be the same as the Section enumeration in Articles.bas
		dbFieldFluids = 1 'Rigid Pipe
		dbFieldComponent = 2
		dbFieldMaterial = 3 'Rigid Pipe
		dbFieldOutputControl = 4
		dbFieldWorkspacePref = 5
		dbFieldToolboxPref = 6
		dbFieldParameterPref = 7
		dbFieldUnitPref = 8
		dbFieldModelDataPref = 9
		dbFieldVisualPref = 10
		dbFieldComponentCost = 11
		dbFieldPipeMaterialCost = 12
		dbFieldAddLossCost = 13
		dbFieldScaleTables = 14
		dbFieldEnergyCosts = 15
		dbFieldInsulation = 16
		dbFieldFlange_DEAD = 17
		dbFieldFlangeCosts_DEAD = 18
		dbFieldSolids = 19
		dbFieldCustomFittingLoss = 20
		dbFieldGraphDefaults = 21
		dbFieldFittingFavorites = 22
		dbFieldPrintPageConfig = 23
		''' <summary>
		''' Shares the value 23 with the last section, so each loop from 1 to dbFieldLastField
		''' visits every section; the literal 23 in DBField and SetInternalFields is the same bound.
		''' </summary>
		dbFieldLastField = 23
	End Enum
	
	Public Enum dbsourcetypeEnum
		'Database types are as follows:
		dbsourcetypeInternal = 1 'cannot be modified or deleted, and does not appear in open or save. open is automatically the local database.
		dbsourcetypeLocalUser = 2
		dbsourcetypeNetwork = 3
		dbsourcetypeNetworkUser = 4
		dbsourcetypeExternal = 5
		dbsourcetypeKBase = 6 'any knowledge base databases that have been downloaded
		dbsourcetypeRENVEVIAPipeMat = 7 'the program's own pipe material library (read-only)
		'Other names the code gives these types
		dbsourcetypeFile = dbsourcetypeInternal 'the program's own database file
		dbsourcetypeUser = dbsourcetypeLocalUser
		dbsourcetypeNetworkCustomer = dbsourcetypeNetworkUser 'the last of the network sources
	End Enum
	
	''' <summary>
	''' The sections CUSTOM.ListDBSectionItems lists item by item, by their dbFieldTypes code: the
	''' first field of an item line names it, except for pipe materials (material, size, type) and
	''' fitting losses (read as a CAddLoss).
	''' </summary>
	Public Enum enumDBSectionType
		''' <summary>
		''' Each value reuses a section number, e.g. SecTypePumps is 19, the same as dbFieldSolids,
		''' so the two enums can be cast into each other.
		''' </summary>
		secTypeUserData = dbFieldTypes.dbFieldFluids
		secTypeAllCust = dbFieldTypes.dbFieldComponent
		secTypeCompCurve = dbFieldTypes.dbFieldMaterial
		SecTypePumps = dbFieldTypes.dbFieldSolids
		secTypeAddLoss = dbFieldTypes.dbFieldCustomFittingLoss
	End Enum
	
	Public Enum dbcategoryEnum
		'These are the types of user data
		dbcategoryEngineering = 1
		dbcategoryCost = 2
		dbcategoryMeansCostData = 3
		dbcategoryKBaseCostData = 4
		dbcategoryEnergyCost = 5
		''' <summary>
		''' dbcategoryLast equals the energy cost value 5 and marks the top of the range; the two
		''' aliases below reuse 3 and 4.
		''' </summary>
		dbcategoryLast = 5
		'Other names the code gives these categories
		dbcategoryMeansCost = dbcategoryMeansCostData
		dbcategoryKBaseCost = dbcategoryKBaseCostData
	End Enum
	
	''' <summary>
	''' The CostType key of a cost database file's [GENERAL] section.
	''' </summary>
	Public Enum costtypeEnum
		costtypeMonetary = 10
		costtypeNonMonetary = 12
	End Enum
	
	''' <summary>
	''' Whether a database ships with the program or was made by the user.
	''' </summary>
	Public Enum dbtypeEnum
		dbtypeBuiltIn = 1
	End Enum
	
	''' <summary>
	''' The folder a database is stored in. New databases are always stored in the local folder.
	''' </summary>
	Public Enum DatabaseIDEnum
		dbidLocalMachineFolder = 1
	End Enum
	
	''' <summary>
	''' Width of the status-digit prefix in the old comma-free info string. ParseDBInfo reads one
	''' digit per section from the first 15 characters and takes the rest as the description.
	''' </summary>
	Private Const NUM_FIELDS30 As Integer = 15
	Private mvarDBCategory As Integer 'user or internal
	Private mvarDBSourceType As Integer 'Local, network or external
	Private mvarDBParentDesc As String
	Private mvarDBParentFile As String
	Private mvarDescription As String
	Private mvarFileName As String
	''' <summary>
	''' Status per section, indexed 1 to dbFieldLastField with slot 0 unused, holding
	''' dbFieldStatusEnum codes; mvarTempFields is the working copy edited between InitTempFields
	''' and TransferTempFields.
	''' </summary>
	Private mvarFields() As Integer
	Private mvarTempFields() As Integer
	
	Private Const NumUserCostMult As Integer = 10
	''' <summary>
	''' Indexed 1 to 10; the constructor sets every entry to 1, and ParseDBInfo replaces them for
	''' cost categories.
	''' </summary>
	Private mvarUserCostMult() As Single
	Private Const mvarNumScaleTableFlags As Integer = 2
	''' <summary>
	''' Indexed 1 to 2: slot 1 holds the power table flag and slot 2 the Cv table flag, as
	''' ScaleTableFlag maps them.
	''' </summary>
	Private mvarScaleTableFlag() As Integer
	
	'local copy
	Public DBDeletedFlag As Boolean
    Public DBReadOnly As Boolean
    Public DBAutoConnect As Boolean
	
	'DB Fields
    Public Property DBField(ByVal Index As Integer) As Integer
        Get
            ' When EXE_Mode is set, a failing step is skipped and the property returns its default
            ' of 0; otherwise the error is raised. Most methods here open with the same guard.
            If EXE_Mode Then
                On Error Resume Next
            End If
            ' Sections outside 1 to 23 read as 0 (NotConnected), and writes to them are dropped.
            If Index > 0 And Index <= 23 Then
                DBField = mvarFields(Index)
            Else
                DBField = 0
            End If
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then
                On Error Resume Next
            End If
            If Index > 0 And Index <= 23 Then mvarFields(Index) = Value
        End Set
    End Property
	
	'Scale Table Flags
    Default Public Property ScaleTableFlag(ByVal TableType As scaletableEnum) As Integer
        Get
            ' Only the power and Cv tables have stored flags; any other table type reads as 1, and
            ' a write to it is ignored. Being the default property, it is read as obj(TableType).
            Select Case TableType
                Case GlobalMod.scaletableEnum.scaletablePower
                    ScaleTableFlag = mvarScaleTableFlag(1)
                Case GlobalMod.scaletableEnum.scaletableCv
                    ScaleTableFlag = mvarScaleTableFlag(2)
                Case Else
                    ScaleTableFlag = 1
            End Select
        End Get
        Set(ByVal Value As Integer)
            Select Case TableType
                Case GlobalMod.scaletableEnum.scaletablePower
                    mvarScaleTableFlag(1) = Value
                Case GlobalMod.scaletableEnum.scaletableCv
                    mvarScaleTableFlag(2) = Value
            End Select
        End Set
    End Property
	
	'Properties that can be accessed by the user
    Public ReadOnly Property Description() As String
        Get
            Description = mvarDescription
        End Get
    End Property
    Public ReadOnly Property DBCategory() As Integer
        Get
            DBCategory = mvarDBCategory
        End Get
    End Property
    Public ReadOnly Property DBSourceType() As Integer
        Get
            DBSourceType = mvarDBSourceType
        End Get
    End Property
    Public ReadOnly Property FileName() As String
        Get
            FileName = mvarFileName
        End Get
    End Property
    Public ReadOnly Property DBParentDesc() As String
        Get
            DBParentDesc = mvarDBParentDesc
        End Get
    End Property
    Public ReadOnly Property DBParentFileName() As String
        Get
            DBParentFileName = mvarDBParentFile
        End Get
    End Property
	
	'Special method to reset the data before a convert just before write to file
	Public Sub ResetParentConnectionOnConvert(ByVal NewParentFileName As String, ByVal NewParentDesc As String)
		mvarDBParentFile = NewParentFileName
		mvarDBParentDesc = NewParentDesc
	End Sub
	
    Public ReadOnly Property NumberOfFields() As Integer
        Get
            ' Always 23, the number of section slots, whatever their status.
            NumberOfFields = dbFieldTypes.dbFieldLastField
        End Get
    End Property
    Public ReadOnly Property NumberOfFieldsConnectedOrInactive() As Integer
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If
            Dim Count As Integer
            Dim Index As Integer
            ' Counts sections with status Connected (1) or Inactive (2), which equals the leading
            ' count BuildDBString writes. Example: statuses 1, 0, 2, -1 on sections 1 to 4, with
            ' the rest 0, give 2.
            Count = 0
            For Index = 1 To dbFieldTypes.dbFieldLastField
                Select Case mvarFields(Index)
                    Case dbFieldStatusEnum.dbFieldConnected, dbFieldStatusEnum.dbFieldInactive
                        Count = Count + 1
                End Select
            Next Index
            NumberOfFieldsConnectedOrInactive = Count
        End Get
    End Property
    Public ReadOnly Property NumScaleTableFlags() As Integer
        Get
            NumScaleTableFlags = mvarNumScaleTableFlags
        End Get
    End Property
    Public ReadOnly Property NumUserCostMultipliers() As Integer
        Get
            NumUserCostMultipliers = NumUserCostMult
        End Get
    End Property
	
	'User Cost Multipliers
    Public Property UserCostMultiplier(ByVal MultIndex As globalmultEnum) As Single
        Get
            ' Indexes outside 1 to 10 read as 1, the neutral multiplier, and writes to them are
            ' ignored.
            If MultIndex > 0 And MultIndex <= NumUserCostMult Then
                UserCostMultiplier = mvarUserCostMult(MultIndex)
            Else
                UserCostMultiplier = 1
            End If
        End Get
        Set(ByVal Value As Single)
            If MultIndex > 0 And MultIndex <= NumUserCostMult Then mvarUserCostMult(MultIndex) = Value
        End Set
    End Property
	
	''' <summary>
	''' Walks a scenario info string and its parent info string side by side, in the layout
	''' BuildDBString writes, and returns DataString. Each value is read from both strings and
	''' passed with ActionType to CompareDataString or CompareVariableDataString, which add to
	''' DataString. IPos and ParentPos carry the read positions back to the caller.
	''' </summary>
	Public Function BuildScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, Optional ByRef ScenarioName As String = "") As String
		If EXE_Mode Then
			On Error Resume Next
		End If
        Dim WriteData As datasourceEnum
        Dim ID1Flag As Integer
        Dim ID2Flag As Integer
        Dim ID1 As Integer
		Dim ID2 As Integer
		Dim NumWrite As Integer
		Dim Index As Integer
        Dim mvarNumScaleTableFlags As datasourceEnum
        Dim StringValue As String
        Dim ParentValue As String
		Dim DataString As String
		
		BuildScenarioData = ""
		DataString = ""
		
		'Check for n CustomDB and Parent Pipe Material
		Index = 1
		Do 
            ' Each GetStringData call reads the next value at the given position and moves it on,
            ' so the scenario and parent strings stay in step value by value.
            Call GetStringData(ScenarioString, IPos, SepType, StringValue, ID1Flag, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentValue, ID2Flag, True)
			Call CompareDataString(ActionType, DataString, StringValue, ParentValue, WriteData, mvarNumScaleTableFlags, ID1Flag, ID2Flag, 0)
			Index = Index + 1
		Loop While Index <= 1
		
		'Store ID1 and ID2 since only 1 ID required for most data types
		If ID1Flag <> 0 Then
            ' ID1Flag is the flag GetStringData set on the scenario read. When it is nonzero, the
            ' parent's count stands in as ID2; ID1 is always the parent's count.
            ID2 = CInteger(ParentValue, False)
		Else
            ID2 = CInteger(StringValue, False)
		End If
        ID1 = CInteger(ParentValue, False)
		
		' NumWrite is 2, matching the section number and status that make up each entry in the
		' counted block.
		NumWrite = 2
        Call CompareVariableDataString(ActionType, 30, NumWrite, 2, DataString, ID2, IPos, ScenarioString, ID1, ParentPos, ParentString, SepType, mvarNumScaleTableFlags, ScenarioName, 0, False, -999)
		
		'Store user data here
		'specific for the database
		For Index = 3 To 8
            Call GetStringData(ScenarioString, IPos, SepType, StringValue, ID1Flag, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentValue, ID2Flag, True)
            Call CompareDataString(ActionType, DataString, StringValue, ParentValue, WriteData, mvarNumScaleTableFlags, ID1Flag, ID2Flag, 0)
		Next Index
		
		'User Cost Multipliers 10 count
		If mvarDBCategory = dbcategoryEnum.dbcategoryCost Then
			' Reads the multiplier count that precedes the multipliers themselves.
			For Index = 9 To 9
                Call GetStringData(ScenarioString, IPos, SepType, StringValue, ID1Flag, True)
                Call GetStringData(ParentString, ParentPos, SepType, ParentValue, ID2Flag, True)
                Call CompareDataString(ActionType, DataString, StringValue, ParentValue, WriteData, mvarNumScaleTableFlags, ID1Flag, ID2Flag, 0)
			Next Index
			
			'Store ID1 and ID2 since only 1 ID required for most data types
			If ID1Flag <> 0 Then
                ID2 = CInteger(ParentValue, False)
			Else
                ID2 = CInteger(StringValue, False)
			End If
            ID1 = CInteger(ParentValue, False)
			
			' The multiplier block is written as NumUserCostMult (10) single values.
			NumWrite = NumUserCostMult
			Call CompareVariableDataString(ActionType, 30, NumWrite, 1, DataString, ID2, IPos, ScenarioString, ID1, ParentPos, ParentString, SepType, mvarNumScaleTableFlags, ScenarioName, 0, False, -999)
			
			'Scale Table Flags
			For Index = 11 To 11
                Call GetStringData(ScenarioString, IPos, SepType, StringValue, ID1Flag, True)
                Call GetStringData(ParentString, ParentPos, SepType, ParentValue, ID2Flag, True)
                Call CompareDataString(ActionType, DataString, StringValue, ParentValue, WriteData, mvarNumScaleTableFlags, ID1Flag, ID2Flag, 0)
			Next Index
			
			'Store ID1 and ID2 since only 1 ID required for most data types
			If ID1Flag <> 0 Then
                ID2 = CInteger(ParentValue, False)
			Else
                ID2 = CInteger(StringValue, False)
			End If
            ID1 = CInteger(ParentValue, False)
			
			NumWrite = 12
			Call CompareVariableDataString(ActionType, 30, NumWrite, 1, DataString, ID2, IPos, ScenarioString, ID1, ParentPos, ParentString, SepType, mvarNumScaleTableFlags, ScenarioName, 0, False, -999)
		End If
		
		BuildScenarioData = DataString
	End Function
	
	'Public Functions
	'**********************************************************************************
	'       Class:  CDatabaseObject
	'   Module:  Boilerplate Code
	'     Function: GetCategoryHeader
	' Description:  Returns the string that identifies a given database file type when writing to file
	'
	' Parameters: FileCategory As dbcategoryEnum
	'
	' Date Revised: 6/29/99
	'***********************************************************************************
	Public Function GetCategoryHeader(ByRef FileCategory As dbcategoryEnum) As String
		'Takes parameter and returns the string that identifies a given database file type when writing to file
		
		Select Case FileCategory
			Case dbcategoryEnum.dbcategoryEngineering
				GetCategoryHeader = "[ENGINEERING DATABASES]"
			Case dbcategoryEnum.dbcategoryCost
				GetCategoryHeader = "[COST DATABASES]"
			Case dbcategoryEnum.dbcategoryMeansCostData
			Case dbcategoryEnum.dbcategoryKBaseCostData
			Case dbcategoryEnum.dbcategoryEnergyCost
				GetCategoryHeader = "[ENERGY COST DATABASES]"
		End Select
	End Function
	
	'**********************************************************************************
	'       Class:  CDatabaseObject
	'   Module:  Boilerplate Code
	'     Function: GetDBSectionHeader
	'   Called By: Dbread Boilerplate conversion code only
	' Modifications: 14/06/2018 added Print Page for configuration.
	' Date Created: 8/3/99
	' Date Modified: 2/25/2016: Improve performance
	'***********************************************************************************
    Public Function GetDBSectionHeader(ByRef Section As Integer, Optional ByRef StripLastCharacter As Boolean = False) As String
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim mySection As String

        ' Maps a section number to the heading text searched for in a database file. Sections 17
        ' and 18, and any number outside 1 to 23, give UNDEFINED. The component section has no
        ' bracketed heading of its own, so callers search each junction type's custom header
        ' instead.
        Select Case Section
            Case Is = dbFieldTypes.dbFieldFluids
                mySection = "[Fluid List]"
            Case Is = dbFieldTypes.dbFieldComponent
                mySection = "Components"
            Case Is = dbFieldTypes.dbFieldMaterial
                mySection = "[Pipe Material List]"
            Case Is = dbFieldTypes.dbFieldOutputControl
                mySection = "[OUTPUT PREFERENCES]"
            Case Is = dbFieldTypes.dbFieldWorkspacePref
                mySection = "[WORKSPACE PREFERENCES]"
            Case Is = dbFieldTypes.dbFieldToolboxPref
                mySection = "[TOOLBOX PREFERENCES]"
            Case Is = dbFieldTypes.dbFieldPrintPageConfig
                mySection = "[PrintPageConfig]"
            Case Is = dbFieldTypes.dbFieldParameterPref
                mySection = "[PARAMETER PREFERENCES]"
            Case Is = dbFieldTypes.dbFieldUnitPref
                mySection = "[UNIT PREFERENCES]"
            Case Is = dbFieldTypes.dbFieldModelDataPref
                mySection = "[MODEL DATA PREFERENCES]"
            Case Is = dbFieldTypes.dbFieldVisualPref
                mySection = "[VISUAL PREFERENCES]"
            Case Is = dbFieldTypes.dbFieldComponentCost
                mySection = "[COMPONENT COST DATA]"
            Case Is = dbFieldTypes.dbFieldPipeMaterialCost
                mySection = "[PIPE COST DATA]"
            Case Is = dbFieldTypes.dbFieldAddLossCost
                mySection = "[ADDITIONAL LOSS COST DATA]"
            Case Is = dbFieldTypes.dbFieldScaleTables
                mySection = "[COST SCALE TABLES]"
            Case Is = dbFieldTypes.dbFieldEnergyCosts
                mySection = "[ENERGY COST DATA]"
            Case Is = dbFieldTypes.dbFieldInsulation
                mySection = "[INSULATION DATA]"
            Case Is = dbFieldTypes.dbFieldGraphDefaults
                mySection = "[GRAPH PREFERENCES]"
            Case Is = dbFieldTypes.dbFieldCustomFittingLoss
                mySection = "[ADDITIONAL LOSSES]"
            Case Is = dbFieldTypes.dbFieldFittingFavorites
                mySection = "[FITTING FAVORITES]"
            Case Else
                mySection = "UNDEFINED"
        End Select

        ' Drops the final character, e.g. "[Fluid List]" becomes "[Fluid List".
        If StripLastCharacter Then
            mySection = Left(mySection, Len(mySection) - 1)
        End If

        Return mySection
    End Function
	
	'**********************************************************************************
	'       Class:  CDatabaseObject
	'   Module:  Boilerplate Code
	'     Function: FillDBSections_list
    'Purpose: Fills a list of database fields based on one of four criteria:
    'All = Connected, not connected, profile, etc
    'Connected, active and inactive only
    'active only
    'connected only
    'For each of these selections, there can be additional constraints:
    'Database objects must be bound to the passed listbox in total or head only
    'Database fields can have further constraints
    '**********************************************************************************
	'6/29/00 Adding a string argument so that we can have either a passed filename, or by not passing the argument, it just uses the object property value
	Public Sub FillDBSections_List(ByRef LocalList As AFTListBox, ByVal Flag As Integer, Optional ByVal FileName As String = "", Optional ByRef ShowComponentTypes As Boolean = False)
		' Fills the list with section display names, each item's value being its section number,
		' chosen by Flag. -2 lists sections not Unavailable, except cost scale tables; -1 lists
		' sections whose heading is in the file; 0 lists sections 1 to 10; 1 lists 4 to 10; 2
		' lists 11 to 23. Any other Flag leaves the list empty between BindStart and BindEnd.
		If EXE_Mode Then
			On Error Resume Next
		End If
        Dim CurrentPos As Integer
        Dim CurrentFileNum As Integer
        Dim LocalFileName As String
        Dim Index As Integer
        Dim i As Integer
        Dim DBSectionString As String

		' Only Flag -1 needs the file. A FileName argument overrides the object's own file name;
		' when neither gives a name, Flag falls back to 0 and no file is opened.
		If Flag = -1 Then
			If FileName = "" Then
				LocalFileName = mvarFileName
			Else
				LocalFileName = FileName
			End If
			If Not EmptyString(LocalFileName) Then
			' Open the database file
				CurrentFileNum = FreeFile
				' Opened for shared input and kept open through the loop for FindHeading; it is
				' closed only after BindEnd.
				FileOpen(CurrentFileNum, LocalFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
			Else
				Flag = 0
			End If
		End If
		
        With LocalList
            .BindStart()
            For Index = 1 To dbFieldTypes.dbFieldLastField
                Select Case Flag
                    Case -2
                        ' Flag -2 works from the stored statuses, not the file: any status of 0 or
                        ' above is listed.
                        If mvarFields(Index) >= 0 And Index <> dbFieldTypes.dbFieldScaleTables Then
                            .AFTListAdd(GetDBListNames(Index), Index)
                        End If
                    Case -1 'All header
                        DBSectionString = Me.GetDBSectionHeader(Index)
                        ' FindHeading sets i to 0 when the heading is found, as
                        ' FindAnyComponentField's description states; i is reset so each section
                        ' starts from a fresh result.
                        i = 0

                        ' Components have no single heading, so each junction type valid for this
                        ' application, from 1 to 29, is searched by its custom header. With
                        ' ShowComponentTypes, each found type is listed as "Components - header"
                        ' with value 200 plus the type, e.g. type 5 gives 205. Without it, the
                        ' first found type adds one Components entry and ends the search.
                        If Index = dbFieldTypes.dbFieldComponent Then
                            For CurrentPos = 1 To 29 'valid number of types - data count
                                If IsJctTypeValidForApp(CurrentPos) Then
                                    FindHeading(CurrentFileNum, AllJctTypeObj.GetCustomHeader(CurrentPos), i, False, False)
                                    If i = 0 Then
                                        If ShowComponentTypes Then
                                            .AFTListAdd(GetDBListNames(Index) & " - " & AllJctTypeObj.GetCustomHeader(CurrentPos), 200 + CurrentPos)
                                        Else
                                            .AFTListAdd(GetDBListNames(Index), Index)
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next CurrentPos
                        Else
                            FindHeading(CurrentFileNum, DBSectionString, i, False, False)
                            If i = 0 Then
                                .AFTListAdd(GetDBListNames(Index), Index)
                            End If
                        End If
                    Case 0, 1
                        ' Flags 0 and 1 bound the index by NumUserCostMult, 10, so they cover
                        ' sections 1 to 10. Flag 1 skips sections 1 to 3 (fluids, components, pipe
                        ' materials) and starts at 4.
                        If Index <= NumUserCostMult Then
                            If Flag = 1 And Index <= 3 Then
                                'skip, type 1 goes from 4  to NumUserCostMult
                            Else
                                .AFTListAdd(GetDBListNames(Index), Index)
                            End If
                        End If
                    Case 2
                        ' Flag 2 lists the sections from component costs (11) up to 23.
                        If Index >= dbFieldTypes.dbFieldComponentCost Then
                            .AFTListAdd(GetDBListNames(Index), Index)
                        End If
                End Select
            Next Index
            .BindEnd()
        End With
        If Flag = -1 Then
			' close the file
            FileClose(CurrentFileNum)
		End If
    End Sub

    ''' <summary>
    ''' Same selection rules as the AFTListBox overload, filling a checked list box;
    ''' SelectDBSections can then tick its items from the working statuses.
    ''' </summary>
    Public Sub FillDBSections_List(ByRef LocalList As AFTCheckedListBox, ByVal Flag As Integer, Optional ByVal FileName As String = "", Optional ByRef ShowComponentTypes As Boolean = False)
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim CurrentPos As Integer
        Dim CurrentFileNum As Integer
        Dim LocalFileName As String
        Dim Index As Integer
        Dim i As Integer
        Dim DBSectionString As String

        If Flag = -1 Then
            If FileName = "" Then
                LocalFileName = mvarFileName
            Else
                LocalFileName = FileName
            End If
            If Not EmptyString(LocalFileName) Then
                ' Open the database file
                CurrentFileNum = FreeFile()
                FileOpen(CurrentFileNum, LocalFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Else
                Flag = 0
            End If
        End If

        With LocalList
            .BindStart()
            For Index = 1 To dbFieldTypes.dbFieldLastField
                Select Case Flag
                    Case -2
                        If mvarFields(Index) >= 0 And Index <> dbFieldTypes.dbFieldScaleTables Then
                            .AFTListAdd(GetDBListNames(Index), Index)
                        End If
                    Case -1 'All header
                        DBSectionString = Me.GetDBSectionHeader(Index)
                        i = 0

                        If Index = dbFieldTypes.dbFieldComponent Then
                            For CurrentPos = 1 To 29 'valid number of types - data count
                                If IsJctTypeValidForApp(CurrentPos) Then
                                    FindHeading(CurrentFileNum, AllJctTypeObj.GetCustomHeader(CurrentPos), i, False, False)
                                    If i = 0 Then
                                        If ShowComponentTypes Then
                                            .AFTListAdd(GetDBListNames(Index) & " - " & AllJctTypeObj.GetCustomHeader(CurrentPos), 200 + CurrentPos)
                                        Else
                                            .AFTListAdd(GetDBListNames(Index), Index)
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next CurrentPos
                        Else
                            FindHeading(CurrentFileNum, DBSectionString, i, False, False)
                            If i = 0 Then
                                .AFTListAdd(GetDBListNames(Index), Index)
                            End If
                        End If

                    Case 0, 1
                        If Index <= NumUserCostMult Then
                            If Flag = 1 And Index <= 3 Then
                                'skip, type 1 goes from 4  to NumUserCostMult
                            Else
                                .AFTListAdd(GetDBListNames(Index), Index)
                            End If
                        End If
                    Case 2
                        If Index >= dbFieldTypes.dbFieldComponentCost Then
                            .AFTListAdd(GetDBListNames(Index), Index)
                        End If
                End Select
            Next Index
            .BindEnd()
        End With
        If Flag = -1 Then
            ' close the file
            FileClose(CurrentFileNum)
        End If
    End Sub
	
	''' <summary>
	''' Same selection rules as the two list overloads, filling a combo box; component entries found
	''' by junction type again carry the value 200 plus the type.
	''' </summary>
	Public Sub FillDBSections_Combo(ByRef LocalCombo As AFTComboBox, ByVal Flag As Integer, Optional ByVal FileName As String = "", Optional ByRef ShowComponentTypes As Boolean = False)
		If EXE_Mode Then
			On Error Resume Next
		End If
        Dim CurrentPos As Integer
        Dim CurrentFileNum As Integer
        Dim LocalFileName As String
        Dim Index As Integer
        Dim i As Integer
        Dim DBSectionString As String

		If Flag = -1 Then
			If FileName = "" Then
				LocalFileName = mvarFileName
			Else
				LocalFileName = FileName
			End If
			If Not EmptyString(LocalFileName) Then
				' Open the database file
				CurrentFileNum = FreeFile
				FileOpen(CurrentFileNum, LocalFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
			Else
				Flag = 0
			End If
		End If
		
		With LocalCombo
			.BindStart()
			For Index = 1 To dbFieldTypes.dbFieldLastField
				Select Case Flag
					Case -2
						If mvarFields(Index) >= 0 And Index <> dbFieldTypes.dbFieldScaleTables Then
							.AFTListAdd(GetDBListNames(Index), Index)
						End If
					Case -1 ' All header
						DBSectionString = Me.GetDBSectionHeader(Index)
                        i = 0

                        If Index = dbFieldTypes.dbFieldComponent Then
                            For CurrentPos = 1 To 29
                                If IsJctTypeValidForApp(CurrentPos) Then
                                    FindHeading(CurrentFileNum, AllJctTypeObj.GetCustomHeader(CurrentPos), i, False, False)
                                    If i = 0 Then
                                        If ShowComponentTypes Then
                                            .AFTListAdd(GetDBListNames(Index) & " - " & AllJctTypeObj.GetCustomHeader(CurrentPos), 200 + CurrentPos)
                                        Else
                                            .AFTListAdd(GetDBListNames(Index), Index)
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next CurrentPos
                        Else
                        FindHeading(CurrentFileNum, DBSectionString, i, False, False)
                        If i = 0 Then
                            .AFTListAdd(GetDBListNames(Index), Index)
                        End If
                        End If
                    Case 0, 1
                        If Index <= NumUserCostMult Then
                            If Flag = 1 And Index <= 3 Then
                                'skip, type 1 goes from 4  to NumUserCostMult
                            Else
                                .AFTListAdd(GetDBListNames(Index), Index)
                            End If
                        End If
                    Case 2
                        If Index >= dbFieldTypes.dbFieldComponentCost Then
                            .AFTListAdd(GetDBListNames(Index), Index)
                        End If
                End Select
            Next Index
            .BindEnd()
        End With
        If Flag = -1 Then
            ' close the file
            FileClose(CurrentFileNum)
        End If
    End Sub

    'Returns the engineering field that corresponds to a cost field
    Public Function GetEngFieldFromCost(ByRef CostField As Integer) As Integer
        ' Maps a cost section to its engineering counterpart: 11 to 2 (components), 12 to 3 (pipe
        ' materials) and 13 to 20 (fitting losses). Any other section gives 0.
        Select Case CostField
            Case dbFieldTypes.dbFieldComponentCost
                GetEngFieldFromCost = dbFieldTypes.dbFieldComponent
            Case dbFieldTypes.dbFieldPipeMaterialCost
                GetEngFieldFromCost = dbFieldTypes.dbFieldMaterial
            Case dbFieldTypes.dbFieldAddLossCost
                GetEngFieldFromCost = dbFieldTypes.dbFieldCustomFittingLoss
            Case Else
                GetEngFieldFromCost = 0
        End Select
    End Function

    Public Function GetTempField(ByRef FieldNum As Integer) As dbFieldStatusEnum
        ' Returns the working status for sections 1 to 23; other numbers return the function's
        ' default of 0.
        If FieldNum >= 1 And FieldNum <= dbFieldTypes.dbFieldLastField Then
            GetTempField = mvarTempFields(FieldNum)
        End If
    End Function

    Public Function IsDBFieldConnected(ByRef FieldNum As Integer) As Boolean
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' True only for Connected (1); an Inactive (2) section counts as not connected.
        If mvarFields(FieldNum) = dbFieldStatusEnum.dbFieldConnected Then
            IsDBFieldConnected = True
        Else
            IsDBFieldConnected = False
        End If
    End Function

    'Reads the database information string and stores its values in this object
    Public Sub ParseDBInfo(ByRef DBInfoString As String, Optional ByRef FileName As String = "")
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim ErrFlag As Integer
        Dim IPos As Integer
        Dim Index As Integer
        Dim SepType As Integer
        Dim DBFileString As String
        Dim FieldNum As Integer
        Dim NumItems As Integer
        Dim ParentFileString As String
        Dim DummyValue As Single
        Dim FieldValue As Integer
        Dim FieldString As String

        ' Every section starts Unavailable, so a section the string does not mention stays -1
        ' unless the later file scan finds its heading.
        SepType = 0
        IPos = 1
        For Index = 1 To dbFieldTypes.dbFieldLastField
            mvarFields(Index) = dbFieldStatusEnum.dbFieldUnavailable
        Next Index

        ' A string with no comma is the old fixed-width form. It gets the engineering category,
        ' the network source type and no parent.
        If InStr(DBInfoString, ",") = 0 Then
            'Old format: fixed width field data followed by the description
            FieldString = Left(DBInfoString, NUM_FIELDS30)
            mvarDescription = Mid(DBInfoString, NUM_FIELDS30 + 1)
            ' One status digit for each section. A 0 is passed over, as the new format leaves
            ' such sections out, so they stay Unavailable until the file scan.
            For Index = 1 To Len(FieldString)
                ' Example: a prefix starting "102" sets section 1 to Connected and section 3 to
                ' Inactive, while section 2 stays Unavailable.
                FieldValue = CInteger(Mid(FieldString, Index, 1), False)
                If FieldValue > 0 Then mvarFields(Index) = FieldValue
            Next Index
            mvarDBCategory = dbcategoryEnum.dbcategoryEngineering
            mvarDBSourceType = dbsourcetypeEnum.dbsourcetypeNetwork
            mvarDBParentDesc = "None"
            mvarDBParentFile = "None"
            DBFileString = "None"
        Else
            ' New form: a count N, then N pairs of section number and status. For example,
            ' "2,1,1,3,2" sets section 1 Connected and section 3 Inactive. A pair whose section
            ' lies outside 1 to 23 is read and dropped, keeping the position in step.
            Call GetIntegerData(DBInfoString, IPos, SepType, NumItems, ErrFlag)
            ' A negative count marks the database deleted and is treated as zero pairs, so the
            ' description is read next.
            If NumItems < 0 Then
                DBDeletedFlag = True
                NumItems = 0
            End If
            For Index = 1 To NumItems
                Call GetIntegerData(DBInfoString, IPos, SepType, FieldNum, ErrFlag)
                Call GetIntegerData(DBInfoString, IPos, SepType, FieldValue, ErrFlag)
                If FieldNum > 0 And FieldNum <= dbFieldTypes.dbFieldLastField Then
                    mvarFields(FieldNum) = FieldValue
                End If
            Next Index
            ' After the pairs come description, category, source type, parent description, file
            ' name and parent file name, in the order BuildDBString writes them.
            Call GetStringData(DBInfoString, IPos, SepType, mvarDescription, ErrFlag, True)
            Call GetIntegerData(DBInfoString, IPos, SepType, mvarDBCategory, ErrFlag)
            Call GetIntegerData(DBInfoString, IPos, SepType, mvarDBSourceType, ErrFlag)
            Call GetStringData(DBInfoString, IPos, SepType, mvarDBParentDesc, ErrFlag, True)
            DBFileString = "None"
            Call GetStringData(DBInfoString, IPos, SepType, DBFileString, ErrFlag, True)
            ParentFileString = "None"
            Call GetStringData(DBInfoString, IPos, SepType, ParentFileString, ErrFlag, True)

            ' The parent file is first resolved from the parent description through GetDBFileName;
            ' only when that gives None is the stored parent file name used. With no parent
            ' description, the parent file is None.
            If Not EmptyString(mvarDBParentDesc) Then
                mvarDBParentFile = GetDBFileName(mvarDBParentDesc)
                If mvarDBParentFile = "None" Then
                    mvarDBParentFile = ParentFileString
                End If
            Else
                mvarDBParentFile = "None"
            End If

            ' Cost, Means and knowledge base categories carry two counted blocks after the fixed
            ' values: user cost multipliers, then scale table flags.
            If mvarDBCategory = dbcategoryEnum.dbcategoryCost Or mvarDBCategory = dbcategoryEnum.dbcategoryMeansCostData Or mvarDBCategory = dbcategoryEnum.dbcategoryKBaseCostData Then
                'User Cost Multipliers
                NumItems = 0
                Call GetIntegerData(DBInfoString, IPos, SepType, NumItems, ErrFlag)
                If NumItems > 0 Then
                    ' ReDim without Preserve refills the array with zeros, so multipliers beyond
                    ' the stored count become 0, not 1. Values past the tenth are read into a
                    ' dummy so the next block still starts at the right place.
                    ReDim mvarUserCostMult(NumUserCostMult)
                    For Index = 1 To NumItems
                        If Index <= NumUserCostMult Then
                            Call GetSingleData(DBInfoString, IPos, SepType, mvarUserCostMult(Index), ErrFlag)
                        Else
                            Call GetSingleData(DBInfoString, IPos, SepType, DummyValue, ErrFlag)
                        End If
                    Next Index
                End If
                'Scale Table Flags
                NumItems = 0
                Call GetIntegerData(DBInfoString, IPos, SepType, NumItems, ErrFlag)
                If NumItems > 0 Then
                    ' ReDim clears both flags to 0 before the stored ones are read into slots 1
                    ' and up.
                    ReDim mvarScaleTableFlag(mvarNumScaleTableFlags)
                    For Index = 1 To NumItems
                        Call GetIntegerData(DBInfoString, IPos, SepType, mvarScaleTableFlag(Index), ErrFlag)
                    Next Index
                End If
            End If
        End If

        ' The FileName argument sets where the file name comes from. An empty argument takes it
        ' from the string, and "*" keeps the current name and skips the file scan. Any other name
        ' is stored, and the file is scanned so sections with a heading move from Unavailable to
        ' NotConnected.
        If EmptyString(FileName) Then
            mvarFileName = DBFileString
        Else
            If FileName = "*" Then
                Exit Sub
            End If
            mvarFileName = FileName
            SetInternalFields()
        End If
    End Sub

    'Builds the database information string from the values in this object
    Public Function BuildDBString() As String
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim Index As Integer
        Dim Count As Integer
        Dim DBString As String

        ' Only Connected and Inactive sections are written, as number and status pairs with their
        ' count in front. Example: section 1 Connected and section 3 Inactive give "2,1,1,3,2".
        Count = 0
        DBString = ""
        For Index = 1 To dbFieldTypes.dbFieldLastField
            Select Case mvarFields(Index)
                Case dbFieldStatusEnum.dbFieldConnected, dbFieldStatusEnum.dbFieldInactive
                    Count = Count + 1
                    DBString = DBString & "," & ToSTR(Index) & "," & ToSTR(mvarFields(Index))
            End Select
        Next Index
        DBString = ToSTR(Count) & DBString
        ' Then come the trimmed description, category, source type, trimmed parent description,
        ' and the file and parent file names as returned by GetFileNameOnly.
        DBString = DBString & "," & Trim(mvarDescription)
        DBString = DBString & "," & ToSTR(mvarDBCategory)
        DBString = DBString & "," & ToSTR(mvarDBSourceType)
        DBString = DBString & "," & Trim(mvarDBParentDesc)
        DBString = DBString & "," & GetFileNameOnly(mvarFileName)
        DBString = DBString & "," & GetFileNameOnly(mvarDBParentFile)

        ' Cost categories append 10 and all ten multipliers, then 2 and both scale flags, so
        ' ParseDBInfo, using the same category test, always finds full blocks.
        If mvarDBCategory = dbcategoryEnum.dbcategoryCost Or mvarDBCategory = dbcategoryEnum.dbcategoryMeansCostData Or mvarDBCategory = dbcategoryEnum.dbcategoryKBaseCostData Then
            DBString = DBString & "," & ToSTR(NumUserCostMult)
            For Index = 1 To NumUserCostMult
                DBString = DBString & "," & ToSTR(mvarUserCostMult(Index))
            Next Index
            DBString = DBString & "," & ToSTR(mvarNumScaleTableFlags)
            For Index = 1 To mvarNumScaleTableFlags
                DBString = DBString & "," & ToSTR(mvarScaleTableFlag(Index))
            Next Index
        End If

        BuildDBString = DBString
    End Function

    Public Function SetTempField(ByRef FieldNum As Integer, ByRef Setting As dbFieldStatusEnum) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' The working status changes only when it is above Unavailable, so a section missing from
        ' the file cannot be switched on. The return value does not show whether the change was
        ' made.
        If mvarTempFields(FieldNum) > dbFieldStatusEnum.dbFieldUnavailable Then
            mvarTempFields(FieldNum) = Setting
        End If
        ' Returns -1 only for a request to connect a section outside the data sections listed
        ' here. For example, connecting Workspace Preferences (5) gives -1, while connecting
        ' Fluids (1) or disconnecting any section gives 0.
        If Setting = dbFieldStatusEnum.dbFieldConnected Then
            Select Case FieldNum
                Case dbFieldTypes.dbFieldFluids, dbFieldTypes.dbFieldComponent, dbFieldTypes.dbFieldMaterial, dbFieldTypes.dbFieldInsulation, dbFieldTypes.dbFieldSolids, dbFieldTypes.dbFieldCustomFittingLoss
                    SetTempField = 0
                Case dbFieldTypes.dbFieldComponentCost, dbFieldTypes.dbFieldPipeMaterialCost, dbFieldTypes.dbFieldAddLossCost, dbFieldTypes.dbFieldScaleTables
                    SetTempField = 0
                Case Else
                    SetTempField = -1
            End Select
        Else
            SetTempField = 0
        End If
    End Function
	
	'**********************************************************************************
	'       Class:  CDatabaseObject
	'   Module:  Boilerplate Code
	'     Function: GetDBListNames Description:
	' Parameters: Section as integer
	' Date Created: 8/3/99
	'***********************************************************************************
    Public Function GetDBListNames(ByRef Section As Integer) As String
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Display names for the section lists; sections 17 and 18 and any number outside 1 to 23
        ' have no case and return Nothing.
        Select Case Section
            Case Is = dbFieldTypes.dbFieldFluids
                GetDBListNames = "Fluids"
            Case Is = dbFieldTypes.dbFieldComponent
                GetDBListNames = "Components"
            Case Is = dbFieldTypes.dbFieldMaterial
                GetDBListNames = "Pipe Materials"
            Case Is = dbFieldTypes.dbFieldOutputControl
                GetDBListNames = "Output Control"
            Case Is = dbFieldTypes.dbFieldWorkspacePref
                GetDBListNames = "Workspace Preferences"
            Case Is = dbFieldTypes.dbFieldToolboxPref
                GetDBListNames = "Toolbox Preferences"
            Case Is = dbFieldTypes.dbFieldPrintPageConfig
                GetDBListNames = "Print Page Configuration"
            Case Is = dbFieldTypes.dbFieldParameterPref
                GetDBListNames = "Parameter Preferences"
            Case Is = dbFieldTypes.dbFieldUnitPref
                GetDBListNames = "Unit Preferences"
            Case Is = dbFieldTypes.dbFieldModelDataPref
                GetDBListNames = "Model Data Preferences"
            Case Is = dbFieldTypes.dbFieldVisualPref
                GetDBListNames = "Visual Report Preferences"
            Case Is = dbFieldTypes.dbFieldComponentCost
                GetDBListNames = "Junction/Component Costs"
            Case Is = dbFieldTypes.dbFieldPipeMaterialCost
                GetDBListNames = "Pipe Material Costs"
            Case Is = dbFieldTypes.dbFieldAddLossCost
                GetDBListNames = "Fitting & Losses Costs"
            Case Is = dbFieldTypes.dbFieldScaleTables
                GetDBListNames = "Cost Scale Tables"
            Case Is = dbFieldTypes.dbFieldEnergyCosts
                GetDBListNames = "Energy Costs"
            Case Is = dbFieldTypes.dbFieldInsulation
                GetDBListNames = "Insulation Materials"
            Case Is = dbFieldTypes.dbFieldGraphDefaults
                GetDBListNames = "Graph Preferences"
            Case Is = dbFieldTypes.dbFieldCustomFittingLoss
                GetDBListNames = "Fitting & Losses"
            Case Is = dbFieldTypes.dbFieldFittingFavorites
                GetDBListNames = "Fitting & Losses Favorites"
        End Select
	End Function
	'**********************************************************************************
	'     Function: setinternalfields
	Private Sub SetInternalFields()
		' Scans the file's lines for headings. Each section whose heading appears is marked
		' NotConnected if it was Unavailable; Connected and Inactive sections are left as they
		' are. Without a file name, every section becomes Unavailable.
		If EXE_Mode Then
			On Error Resume Next
		End If
        Dim Index As Integer
        Dim LineNumber As Integer
        Dim FileNum As Integer
        Dim FileOkay As Boolean
        Dim StringLine As String
        Dim NumFields As Integer
        Dim EncryptFlag As Integer

		If Not EmptyString(mvarFileName) Then
            FileNum = FreeFile()
            FileOpen(FileNum, mvarFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
			FileOkay = True
			LineNumber = 0
		Else
			FileOkay = False
		End If
		
		If FileOkay Then
			Do While (Not EOF(FileNum))
				If mvarDBCategory = dbcategoryEnum.dbcategoryMeansCostData Then
                    ' Means cost data files are read line by line through GetEncryptLine; all
                    ' others as plain lines.
                    StringLine = GetEncryptLine(FileNum, 1, EncryptFlag)
				Else
                    StringLine = LineInput(FileNum)
				End If
				
				LineNumber = LineNumber + 1
				' Only lines starting with "[" are headings. The match is a case-insensitive
				' containment test of each section header within the line, so the line may carry
				' other text around it.
				If Left(StringLine, 1) = "[" Then
					'If this is a heading, look for the associated variable, the filenum, linenumber and return text should match the function findheading
					Index = 0
					
					For NumFields = 1 To dbFieldTypes.dbFieldLastField
                        ' Section 2 has no heading of its own; it is matched by the custom header
                        ' of any junction type valid for this application, from 1 to 29.
                        If NumFields = 2 Then
                            Dim jj As Integer
                            For jj = 1 To 29 'valid number of types - data count - excludes "Any"

                                If IsJctTypeValidForApp(jj) Then
                                    If InStr(ToUpperAFT(StringLine), ToUpperAFT(AllJctTypeObj.GetCustomHeader(jj)), CompareMethod.Binary) > 0 Then
                                        Index = NumFields
                                        Exit For
                                    End If
                                End If
                            Next jj

                        Else
                            If InStr(ToUpperAFT(StringLine), ToUpperAFT(GetDBSectionHeader(NumFields)), CompareMethod.Binary) > 0 Then
                                Index = NumFields
                                Exit For
                            End If
                        End If
                    Next NumFields
					' A status already at 0, 1 or 2 is kept; only Unavailable is raised to
					' NotConnected.
					If Index > 0 And Index <= 23 Then
						If mvarFields(Index) = dbFieldStatusEnum.dbFieldUnavailable Then mvarFields(Index) = 0
					End If
				End If
			Loop 
        Else
            ' With no file to scan, all 23 sections are set Unavailable, including any that the
            ' info string marked Connected.
            For Index = 1 To 23
                mvarFields(Index) = -1
            Next Index
        End If
        If FileOkay Then
            FileClose(FileNum)
        End If
    End Sub
    '*************************************************************************************************************
    '*  FUNCTION NAME:  ChangePumpToCompressorList
    'This function reads the dat files, and converts the pump list to compressor/fan for dividing of the file for 4 files engineering, cost and preferance
    '*************************************************************************************************************
    Private Sub ChangePumpToCompressorList()
        ' Rewrites the database file through a temporary user data file. Each line is copied as
        ' is, except that a line containing "[Pump List]" is replaced by "[Compressor/Fan List]".
        ' Both files are closed before the temporary copy overwrites the original and is deleted.
        Dim TempFileName As String
        Dim LinePeek As String
        Dim FileNumTemp As Integer
        Dim FileNumOutput As Integer

        TempFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        FileNumOutput = FreeFile()
        FileOpen(FileNumOutput, TempFileName, OpenMode.Output)
       
        'Get the Input file number
        FileNumTemp = FreeFile()
        FileOpen(FileNumTemp, mvarFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        ' loop to select the transfer count of items transfer the item

        While Not EOF(FileNumTemp)

            LinePeek = LineInput(FileNumTemp)

            'Look for a component listing
            If InStr(LinePeek, "[Pump List]") > 0 Then

                ' The whole line is replaced, so any other text on that line is dropped.
                LinePeek = "[Compressor/Fan List]"

            End If
            PrintLine(FileNumOutput, LinePeek)

        End While
        FileClose(FileNumTemp)
        FileClose(FileNumOutput)

        ' delete temp file to save space on the drive
        FileCopy(TempFileName, mvarFileName)
        Kill(TempFileName)
    End Sub
	
    Public Function IsValidDBFile(Optional ByVal AllowHeaderOnly As Boolean = False) As Boolean
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' A database counts as valid when any section is not Unavailable, or when its description,
        ' in any letter case, equals the application name followed by " LOCAL USER DATABASE". With
        ' AllowHeaderOnly, a file holding one line, or a line followed by a single blank last
        ' line, also counts.
        Dim Index As Integer
        For Index = 1 To dbFieldTypes.dbFieldLastField
            If mvarFields(Index) <> -1 Then
                IsValidDBFile = True
                Exit Function
            End If
        Next Index
        If ToUpperAFT(mvarDescription) = ToUpperAFT(AFTAppName) & " LOCAL USER DATABASE" Then
            IsValidDBFile = True
            Exit Function
        End If
        '7/26/00 Needed new template string functionality to handle not using the weird fluid component database headers
        If AllowHeaderOnly Then
            If Not EmptyString((mvarFileName)) Then
                ' Clears any earlier error before the file is opened.
                Err.Clear()
                Dim fileNum As Integer
                fileNum = FreeFile()
                FileOpen(fileNum, mvarFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                Dim LineString As String
                LineString = LineInput(fileNum)
                ' End of file right after the first line means the file holds only its header
                ' line.
                If EOF(fileNum) Then
                    FileClose(fileNum)
                   
                    IsValidDBFile = True
                    Exit Function
                Else
                    LineString = LineInput(fileNum)
                    If Len(Trim(LineString)) = 0 And EOF(fileNum) Then
                        FileClose(fileNum)
                       
                        IsValidDBFile = True
                        Exit Function
                    End If
                End If
                FileClose(fileNum)
            End If
        End If
        IsValidDBFile = False
    End Function

#Region " Find and check for the type specification "

#Region " Any component field "
    '----------------------------------------------------------------------------------------------------
    '   NAME:           FindAnyComponentField
    '
    '   Description:    Checks for the existence of a component field.  If it exists then everything is OK
    '
    '   Parameters:     FileNum         - number of the open database file
    '                   ErrFlag         - 0 if a component heading is found, -1 if it is not found
    '
    ' Date Created: 8/3/99
    '----------------------------------------------------------------------------------------------------
    Public Sub FindAnyComponentField(ByRef FileNum As Integer, ByRef ErrFlag As Integer)
        ' Searches the open file for the custom header of each junction type valid for this
        ' application, from 1 to 29. It returns at the first one FindHeading reports found
        ' (ErrFlag 0); ErrFlag is set to -1 only when none is found.
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim tempJunctionType As Integer
        For tempJunctionType = 1 To 29 'valid number of types - data count

            If IsJctTypeValidForApp(tempJunctionType) Then
                FindHeading(FileNum, AllJctTypeObj.GetCustomHeader(tempJunctionType), ErrFlag, False, False)
                If ErrFlag = 0 Then
                Exit Sub
                End If
            End If
        Next tempJunctionType
        ErrFlag = -1

    End Sub
#End Region

#End Region

    Public Sub InitTempFields()
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Starts an edit session by copying every section status into the working copy used by
        ' SetTempField, GetTempField and SelectDBSections.
        Dim Counter As Integer
        For Counter = 1 To dbFieldTypes.dbFieldLastField
            mvarTempFields(Counter) = mvarFields(Counter)
        Next Counter
    End Sub
	
    Public Function TransferTempFields() As Boolean
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim Index As Integer
        ' Commits the working copy to the real statuses and returns True when at least one section
        ' changed.
        TransferTempFields = False
        For Index = 1 To dbFieldTypes.dbFieldLastField
            If mvarFields(Index) <> mvarTempFields(Index) Then TransferTempFields = True
            mvarFields(Index) = mvarTempFields(Index)
        Next Index
    End Function

    Private Sub Class_Initialize_Renamed()
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim Index As Integer
        ' Both arrays run from 0 to 23 and hold zeros, so until ParseDBInfo runs, every section
        ' reads as NotConnected.
        ReDim mvarFields(dbFieldTypes.dbFieldLastField)
        ReDim mvarTempFields(dbFieldTypes.dbFieldLastField)
        mvarDBCategory = dbcategoryEnum.dbcategoryEngineering
        ' Defaults: engineering category, network user source, no parent and a file name of None;
        ' multipliers start at 1 and scale flags at 0.
        mvarDBSourceType = dbsourcetypeEnum.dbsourcetypeNetworkUser
        mvarDBParentDesc = "None"
        mvarDBParentFile = "None"
        mvarDescription = "" 'sets a default which should match up with the file name
        mvarFileName = "None"
        ReDim mvarUserCostMult(NumUserCostMult)
        For Index = 1 To NumUserCostMult
            mvarUserCostMult(Index) = 1
        Next Index
        ReDim mvarScaleTableFlag(mvarNumScaleTableFlags)
        For Index = 1 To mvarNumScaleTableFlags
            mvarScaleTableFlag(Index) = 0
        Next Index
        DBDeletedFlag = False
    End Sub
	
	Public Sub New()
		MyBase.New()
		' Runs the initializer so the arrays exist before any property or method indexes them.
		Class_Initialize_Renamed()
	End Sub
	
    Public Function CheckDBFileName() As String
        Dim dbDesc As String
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The stored file name is kept when the description GetDBName reads from that file matches
        ' this object's description. Otherwise the file is looked up by description through
        ' GetDBFileName, and an empty result becomes None. The result is both stored and returned.
        If Not EmptyString(mvarFileName) Then
            'the filename is set so check it
            If GetDBName(mvarFileName, False) = mvarDescription Then
                'The file descriptor in the file matches the file description in this database object
                'therefore the filename is valid.  Nothing to check
                CheckDBFileName = mvarFileName
                Exit Function
            End If
        End If
        ' This database does not know the correct file name, so lets find the name in the file
        ' using the description
        dbDesc = GetDBFileName(mvarDescription)
        If Len(dbDesc) = 0 Then
            dbDesc = "None"
        End If
        mvarFileName = dbDesc
        CheckDBFileName = dbDesc
    End Function
	
    Public Sub SelectDBSections(ByRef LocalListBox As AFTCheckedListBox)
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim Index As Integer
        Dim Value As Integer
        With LocalListBox
            ' Ticks each item whose value, read as a section number, has a working status above 0
            ' (Connected or Inactive), and clears the rest. InitTempFields must have run first for
            ' the working copy to hold current statuses.
            For Index = 0 To LocalListBox.AFTList.Count - 1
                Value = LocalListBox.AFTList.Item(Index).Value
                If mvarTempFields(Value) > 0 Then
                    .SetItemChecked(Index, True)
                Else
                    .SetItemChecked(Index, False)
                End If
            Next Index
        End With
    End Sub
End Class
