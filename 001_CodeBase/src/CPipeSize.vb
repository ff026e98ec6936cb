Imports System.Math


''' <summary>
''' Holds one pipe size of a material: parallel friction and insulation dataset arrays plus its pipe
''' types. Sets and types are added, renamed and removed here, and each change is pushed down to
''' every type.
''' </summary>
Friend Class CPipeSize
    Public MSTSourceDBIndex As Integer                                               'Is local database MST data or data from an additional Scenario database?
    Private mvarMaterialName As String                                          'Local copy
    Public MaterialGeometry As Integer                                          '= 1, pipe-like or 2 square ducts
    Private mvarName As String                                          'Local copy
    Private mvarNumTypes As Integer                                     'Local copy
    ''' <summary>
    ''' Used from slot 1 to mvarNumTypes. Slot 0 is never read. The constructor leaves slot 1
    ''' holding a placeholder object while mvarNumTypes is 0.
    ''' </summary>
    Private mvarPipeType() As CPipeType                                 'Local copy



    ''' <summary>
    ''' The friction arrays run in parallel and are 1-based. Entry i of every friction array
    ''' describes the same dataset, so every insert, shift and resize must touch all six arrays
    ''' together.
    ''' </summary>
    Private mvarFrictionDescription() As String                         'Local copy
    Private mvarFrictionModel() As Integer                              'Local copy
    Private mvarFrictionSourceDBIndex() As Integer                      'Local copy
    Private mvarFrictionDataStructureOrigin() As Integer                'Local copy
    Private mvarFrictionValue() As Single                               'Local copy
    Private mvarFrictionValueUnits() As String                          'Local copy
    Private mvarFrictionDataSetDefault As String                        'Local copy
    Private mvarNumFrictionDataSets As Integer                          'Local copy
    ''' <summary>
    ''' Kept as text and turned back into a number with CInt when two datasets from the same source
    ''' type are compared in SetFrictionDataSetAsDefault.
    ''' </summary>
    Public FrictionDataSetDefaultDataStructureOrigin As String          '"1" from Dreamweaver-generated database; "0" for a legacy (MetaStar-generated) database.
    Public FrictionDataSetDefaultSetByUser As Boolean                      '05/29/2007

    ''' <summary>
    ''' The insulation arrays run in parallel and are 1-based, like the friction arrays. There are
    ''' seven of them, including the derived thickness in feet.
    ''' </summary>
    Private mvarInsulationDescription() As String                       'Local copy
    Private mvarInsulationDatabase() As String                          'Local copy
    Private mvarInsulationSourceDBIndex() As Integer                    'Local copy
    Private mvarInsulationDataStructureOrigin() As Integer              'Local copy
    Private mvarInsulationThickness() As Single                         'Local copy
    Private mvarInsulationThicknessUnits() As String                    'Local copy
    Private mvarInsulationDataSetDefault As String                      'Local copy
    Private mvarNumInsulationDateSets As Integer                        'Local copy
    Public InsulationDataSetDefaultSetByUser As Boolean       '  05/29/2007
    Private mvarInsulationThicknessFeet() As Single                    'Local copy

    Private mvarInsulationVersion As Integer                       '  01/31/2007

    ''' <summary>
    ''' Returns the index of the first dataset whose name matches, or 0. A SourceDBIndex below 0
    ''' matches any database.
    ''' </summary>
    Private Function InsulationDataSetIndex(ByRef InsulationDataSet As String, Optional ByRef SourceDBIndex As Integer = -1, Optional ByRef WithDatabaseName As Boolean = False) As Integer
        '       INPUT: InsulationDataSet = name of dataset whose index we want in
        '             the pipe insulation dataset array
        '              SourceDBIndex>=0 - read from a specific database
        '              SourceDBIndex<0 - any database
        '      OUTPUT: record pointer (between 1 and mvarNumInsulationDateSets) for
        '              a specific DataSet; "0" if InsulationDataSet not found. If multiple datasets of the same name, return first
        Dim Index As Integer
        Dim DatabaseName As String

        InsulationDataSetIndex = 0
        DatabaseName = ""
        For Index = 1 To mvarNumInsulationDateSets
            If mvarInsulationSourceDBIndex(Index) = SourceDBIndex Or SourceDBIndex < 0 Then
                ' With WithDatabaseName the stored name gets " (database)" appended before
                ' comparing. A dataset "A" from database "B" then matches "A (B)" and not "A".
                If WithDatabaseName Then DatabaseName = CStr(InsulationDatabaseNameAppend(Index))
                If mvarInsulationDescription(Index) & DatabaseName = InsulationDataSet Then
                    InsulationDataSetIndex = Index
                    Exit For
                End If
            End If
        Next Index
    End Function

    ''' <summary>
    ''' Builds the " (name)" suffix used by InsulationDataSetIndex when WithDatabaseName is set.
    ''' </summary>
    Public Function InsulationDatabaseNameAppend(ByRef Index As Integer)
        InsulationDatabaseNameAppend = " (" & mvarInsulationDatabase(Index) & ")"
    End Function

    ''' <summary>
    ''' This is the class's default property, so an indexed reference to the size object itself
    ''' returns an insulation database name.
    ''' </summary>
    Default Public ReadOnly Property InsulationDatabase(ByVal Index As Integer) As String   'Projects Database from which this insulation was imported; nothing external if imported from the local backup
        Get
            InsulationDatabase = mvarInsulationDatabase(Index)
        End Get
    End Property


    Public Property InsulationDataSetDefault() As String
        Get
            InsulationDataSetDefault = mvarInsulationDataSetDefault
        End Get
        Set(ByVal value As String)
            ' Any assignment through this property clears the by-user flag, including the
            ' automatic choices and renames made in this class. Code that records a user's choice
            ' must set the flag after assigning.
            mvarInsulationDataSetDefault = value
            InsulationDataSetDefaultSetByUser = False
        End Set
    End Property

    Public ReadOnly Property InsulationDataStructureOrigin(ByVal Index As Integer) As Integer
        '=0 if carried over from a legacy (essentially, MetaStar 11-) database; =1 if dataset created by Dreamweaver.
        Get
            InsulationDataStructureOrigin = mvarInsulationDataStructureOrigin(Index)
        End Get
    End Property


    Public ReadOnly Property InsulationDescription(ByVal Index As Integer) As String
        Get
            InsulationDescription = mvarInsulationDescription(Index)
        End Get
    End Property


    Public ReadOnly Property InsulationSourceDBIndex(ByVal Index As Integer) As Integer
        'Did pipe insulation dataset get added from a scenario database by MergeDatabases?
        '-1 yes
        ' 0 no
        Get
            InsulationSourceDBIndex = mvarInsulationSourceDBIndex(Index)
        End Get
    End Property

    Public ReadOnly Property InsulationThickness(ByVal Index As Integer) As Single
        Get
            InsulationThickness = mvarInsulationThickness(Index)
        End Get
    End Property

    Public ReadOnly Property InsulationThicknessUnits(ByVal Index As Integer) As String
        Get
            InsulationThicknessUnits = mvarInsulationThicknessUnits(Index)
        End Get
    End Property

    ''' <summary>
    ''' With BuildDBIndex below 0 the total is returned and Origin is ignored. Otherwise only
    ''' datasets from that database are counted, and Origin -1 accepts any origin.
    ''' </summary>
    Public ReadOnly Property NumInsulationDataSets(Optional ByVal BuildDBIndex As Integer = -1, Optional ByVal Origin As Integer = -1) As Integer
        Get
            'PURPOSE:  Return the number of pipe insulation datasets as stored in MetaStar's database.
            '       INPUT: BuildDBIndex = index of source database for data
            '                    if -1, retrieve information from any database
            '              Origin = If information originated from MST DATA file,
            '                       must equal to 1 = default
            '                                     2 = database - updates not logged
            '                                     3 = database - updates are logged
            '
            '      OUTPUT: Number of records with data from this database source
            Dim SrcIndex As Integer

            If BuildDBIndex < 0 Then
                NumInsulationDataSets = mvarNumInsulationDateSets
            Else
                Dim DataSetCount As Integer
                DataSetCount = 0
                For SrcIndex = 1 To mvarNumInsulationDateSets
                    ' Both conditions must hold: the dataset comes from the given database, and
                    ' its origin equals Origin unless Origin is -1.
                    If (mvarInsulationSourceDBIndex(SrcIndex) = BuildDBIndex) And ((Origin = mvarInsulationDataStructureOrigin(SrcIndex)) Or (Origin = -1)) Then
                        DataSetCount = DataSetCount + 1
                    End If
                Next SrcIndex
                NumInsulationDataSets = DataSetCount
            End If
        End Get
    End Property

    Public Property FrictionDataSetDefault() As String                        'When datasets are imported from ISIS via expandPipeSizing, ensure proper default values assigned
        Get
            FrictionDataSetDefault = mvarFrictionDataSetDefault
        End Get
        Set(ByVal value As String)
            ' Any assignment through this property clears FrictionDataSetDefaultSetByUser,
            ' including the automatic picks in SetFrictionDataSetAsDefault and the rename in
            ' ModifyFrictionDataSet.
            mvarFrictionDataSetDefault = value
            FrictionDataSetDefaultSetByUser = False
        End Set
    End Property

    ''' <summary>
    ''' With BuildDBIndex below 0 the total is returned and Origin is ignored. Otherwise only
    ''' datasets from that database are counted, and Origin -1 accepts any origin.
    ''' </summary>
    Public ReadOnly Property NumFrictionDataSets(Optional ByVal BuildDBIndex As Integer = -1, Optional ByVal Origin As Integer = -1) As Integer
        Get
            'PURPOSE:  Return the number of pipe friction datasets as stored in MetaStar's database.
            '       INPUT: BuildDBIndex = index of source database for data
            '                    if -1, retrieve information from any database
            '              Origin = If information originated from MST DATA file,
            '                       must equal to 1 = default
            '                                     2 = database - updates not logged
            '                                     3 = database - updates are logged
            '
            '      OUTPUT: Number of records with data from this database source
            Dim SrcIndex As Integer

            If BuildDBIndex < 0 Then
                NumFrictionDataSets = mvarNumFrictionDataSets
            Else
                Dim DataSetCount As Integer
                DataSetCount = 0
                For SrcIndex = 1 To mvarNumFrictionDataSets
                    If (mvarFrictionSourceDBIndex(SrcIndex) = BuildDBIndex) And ((Origin = mvarFrictionDataStructureOrigin(SrcIndex)) Or (Origin = -1)) Then
                        DataSetCount = DataSetCount + 1
                    End If
                Next SrcIndex
                NumFrictionDataSets = DataSetCount
            End If
        End Get
    End Property

    Public ReadOnly Property FrictionModel(ByVal Index As Integer) As Integer
        Get
            FrictionModel = mvarFrictionModel(Index)
        End Get
    End Property

    Public ReadOnly Property FrictionSourceDBIndex(ByVal Index As Integer) As Integer
        'Did pipe friction dataset get added from a scenario database by MergeDatabases?
        '-1 yes
        ' 0 no
        Get
            FrictionSourceDBIndex = mvarFrictionSourceDBIndex(Index)
        End Get
    End Property

    Public ReadOnly Property FrictionValue(ByVal Index As Integer) As Single
        Get
            FrictionValue = mvarFrictionValue(Index)
        End Get
    End Property

    Public ReadOnly Property FrictionValueUnits(ByVal Index As Integer) As String
        Get
            FrictionValueUnits = mvarFrictionValueUnits(Index)
        End Get
    End Property

    Public ReadOnly Property FrictionDescription(ByVal Index As Integer) As String
        Get
            FrictionDescription = mvarFrictionDescription(Index)
        End Get
    End Property

    Public ReadOnly Property FrictionDataStructureOrigin(ByVal Index As Integer) As Integer
        '=0 if carried over from a legacy (essentially, MetaStar 11-) database. =1 if dataset created by Dreamweaver
        Get
            FrictionDataStructureOrigin = mvarFrictionDataStructureOrigin(Index)
        End Get
    End Property


    Public Property Name() As String
        Get
            Name = mvarName
        End Get
        Set(ByVal value As String)
            mvarName = value
        End Set
    End Property

    Public Property MaterialName() As String
        Get
            MaterialName = mvarMaterialName
        End Get
        Set(ByVal value As String)
            mvarMaterialName = value
        End Set
    End Property

    Public Property PipeType(ByVal Index As Integer) As CPipeType
        Get
            ' When EXE_Mode is true, an index out of range is skipped instead of raised, and the
            ' getter returns Nothing.
            If EXE_Mode Then On Error Resume Next
            PipeType = mvarPipeType(Index)
        End Get
        Set(ByVal Value As CPipeType)
            ' When EXE_Mode is true, a write to an index out of range is silently dropped.
            If EXE_Mode Then On Error Resume Next
            mvarPipeType(Index) = Value
        End Set
    End Property

    Public ReadOnly Property InsulationThicknessFeet(ByVal Index As Integer) As Single
        Get
            InsulationThicknessFeet = mvarInsulationThicknessFeet(Index)
        End Get
    End Property

    Public ReadOnly Property NumTypes() As Integer
        Get
            'Return the value of NumTypes
            NumTypes = mvarNumTypes
        End Get
    End Property


    ''' <summary>
    ''' Returns the index of the first dataset whose name matches, or 0. A SourceDBIndex below 0
    ''' searches every database.
    ''' </summary>
    Public Function FrictionDataSetIndex(ByRef FrictionDataSet As String, Optional ByRef SourceDBIndex As Integer = -1) As Integer
        '       INPUT: FrictionDataSet = name of dataset whose index we want in
        '             the pipe friction dataset array
        '              SourceDBIndex>=0 - read from a specific database
        '              SourceDBIndex<0 - any database
        '      OUTPUT: record pointer (between 1 and mvarNumFrictionDataSets) for
        '              a specific DataSet; "0" if FrictionDataSet not found. If multiple datasets of the same name, return first

        Dim Index As Integer

        FrictionDataSetIndex = 0
        For Index = 1 To mvarNumFrictionDataSets
            If mvarFrictionSourceDBIndex(Index) = SourceDBIndex Or SourceDBIndex < 0 Then
                If mvarFrictionDescription(Index) = FrictionDataSet Then
                    FrictionDataSetIndex = Index
                    Exit For
                End If
            End If
        Next Index
    End Function

    ''' <summary>
    ''' Picks the friction default. If both the current and the proposed names are empty, the first
    ''' dataset wins. If only the current name is empty, the proposed name is used when it exists,
    ''' otherwise the first dataset. If only the proposed name is empty, the current default is
    ''' kept. If both are set, the rules below rank the two sources.
    ''' </summary>
    Private Sub SetFrictionDataSetAsDefault(ByRef ProposedDataSetDefault As String, Optional ByRef SourceDBIndex As Integer = 2, Optional ByRef DataStructureOrigin As Integer = 1)
    'PURPOSE: Make sure the default value defined for the pipe/duct/tube type is pointing to a dataset defined in the corresponding material record
    'INPUT: ProposedDataSetDefault = a dataset name (if empty, choose the first dataset imported from ISIS)
    '         SourceDBIndex: The database from which the dataset is derived
    '         DefaultDataStructureOrigin = "1"; dataset derived from the Dreamweaver-generated MST file, produced by Dreamweaver UI
    '                                      "0"; dataset derived from a legacy (essentially, MetaStar 11-) database.
    'NOTE:    FrictionDataDefaultDatabase = scenario database - input a warning if the user changes the default dataset name, messing up the insulation dataset used to generate inputs to ISIS
        Dim Current As Integer
        Dim Proposed As Integer
        Dim CurrentDBSourceType As Integer
        Dim ProposedDBSourceType As Integer

        ' With no default and no proposal, dataset 1 becomes the default. When no datasets are
        ' stored, the default stays empty.
        If Len(mvarFrictionDataSetDefault) = 0 And Len(ProposedDataSetDefault) = 0 Then
            If mvarNumFrictionDataSets > 0 Then
                FrictionDataSetDefault = mvarFrictionDescription(1)
                FrictionDataSetDefaultDataStructureOrigin = ToSTR(mvarFrictionDataStructureOrigin(1))
            End If
            Exit Sub
        End If

        If Len(mvarFrictionDataSetDefault) = 0 And Len(ProposedDataSetDefault) > 0 Then
            If SpecificFrictionDataSetExists(ProposedDataSetDefault) = True Then
                FrictionDataSetDefault = ProposedDataSetDefault
                FrictionDataSetDefaultDataStructureOrigin = ToSTR(DataStructureOrigin)
            ElseIf mvarNumFrictionDataSets > 0 Then
                FrictionDataSetDefault = mvarFrictionDescription(1)
                FrictionDataSetDefaultDataStructureOrigin = ToSTR(mvarFrictionDataStructureOrigin(1))
            End If
            Exit Sub
        ElseIf Len(mvarFrictionDataSetDefault) > 0 And Len(ProposedDataSetDefault) = 0 Then
            Exit Sub
        ElseIf SpecificFrictionDataSetExists(ProposedDataSetDefault) = True Then
            ' Both names are looked up across all databases, so the first stored dataset with each
            ' name decides which source type is compared.
            Current = FrictionDataSetIndex(mvarFrictionDataSetDefault)
            CurrentDBSourceType = DatabaseObj(mvarFrictionSourceDBIndex(Current)).DBSourceType
            Proposed = FrictionDataSetIndex(ProposedDataSetDefault)
            ProposedDBSourceType = DatabaseObj(mvarFrictionSourceDBIndex(Proposed)).DBSourceType
            ' A current default that names no stored dataset is always replaced by the proposal.
            If Current = 0 Then
                FrictionDataSetDefaultDataStructureOrigin = ToSTR(DataStructureOrigin)
                FrictionDataSetDefault = ProposedDataSetDefault
            ElseIf ProposedDBSourceType = CurrentDBSourceType Then
                ' Within the same source type, the proposal wins only if its origin is higher. An
                ' origin-1 dataset can displace an origin-0 default, but never the reverse, and
                ' equal origins keep the current default.
                If DataStructureOrigin > CInt(FrictionDataSetDefaultDataStructureOrigin) Then
                    FrictionDataSetDefault = ProposedDataSetDefault
                    FrictionDataSetDefaultDataStructureOrigin = ToSTR(DataStructureOrigin)
                End If
            ElseIf ProposedDBSourceType = 2 Then
                'Change even if the dataset is from the default database - require the user to change the dataset at properties form, if desired
                FrictionDataSetDefault = ProposedDataSetDefault
                FrictionDataSetDefaultDataStructureOrigin = ToSTR(DataStructureOrigin)
            ElseIf CurrentDBSourceType = 2 Then
                'Do not replace ASED database-derived dataset name with a ScenarioDatabase-derived dataset name, unless the ScenarioDatabase is renamed.
            ElseIf (ProposedDBSourceType >= 3) Then
                ' When the proposal comes from a database of type 3 or above and the current one
                ' does not come from type 2, the proposal wins only if its database index is
                ' higher.
                If mvarFrictionSourceDBIndex(Proposed) > mvarFrictionSourceDBIndex(Current) Then
                    'Do not replace ANY-database-derived dataset name with a ScenarioDatabase-derived dataset name, unless ProposedDataBaseSource is of a later index.
                    FrictionDataSetDefault = ProposedDataSetDefault
                    FrictionDataSetDefaultDataStructureOrigin = ToSTR(DataStructureOrigin)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads one size's friction section from a data line, appends the sets not already stored,
    ''' picks the default, then hands the same line to each pipe type. Before any dataset is read,
    ''' field 3 sets the origin and field 4 can reject the whole line.
    ''' </summary>
    Public Sub AddFrictionModels(ByRef DataLine As String, ByRef SourceDBIndex As Integer)
        'PURPOSE: Retrieve pipe friction datasets from hard disk for 1 pipe type
        'INPUT  : DataLine = ASCII data line containing pipe friction datasets, read from the mst file on hard disk
        '         SourceDBIndex = Database from which the pipe material record originated
        'Notes  ; MST pipe size structure now contains, for each dataset name, ID# of friction model and unit values for roughness, slipraod, etc.
        '         Dataline     :-f-s-cccccccccccccccc-cc-cccccccccccccccc-ff-s, where f=field, s=field separator
        '               Material Geometry (see PipeMaterial structure)
        '               , Material name (see PipeMaterial structure)
        '               , Pipe-size name (see PipeSize structure)
        '               3 pipe separators
        '               , Name of pipe friction dataset #1
        '               , Friction model ID for pipe friction dataset #1
        '               , Friction value for pipe friction dataset #1
        '               , Friction units for pipe friction dataset #1
        '               , Friction factor for pipe friction dataset #1
        '             - Repeat for all remaining pipe friction models of this pipe type
        Dim CopyPointer As Integer
        Dim Pointer As Integer
        Dim NewNumFrictionDataSets As Integer
        Dim Index As Integer
        Dim ItmIndex As Integer
        Dim SizeData As String
        Dim Temp As String
        Dim SepTypeComma As sepTypeEnum
        Dim FieldLength As Integer
        Dim NewFrictionDataSetDefault As String
        Dim NewFrictionDataStructureOrigin As Integer = 0
        Dim NewFrictionModel As Integer
        Dim NewNumberOfFrictionDataSets As Integer
        Dim NewFrictionValue As Single

        CopyPointer = 1
        SepTypeComma = sepTypeEnum.SepTypeComma
        CopyPointer = GetFieldPosition(DataLine, SepTypeComma, 3, FieldLength, 1)
        Call GetStringData(DataLine, CopyPointer, SepTypeComma, Temp, FieldLength, True)
        ' A non-empty field 3 marks every dataset on this line as origin 1. An empty field 3
        ' leaves them as origin 0. BuildData puts the size name in field 3.
        If Len(Temp) > 0 Then
            'Changes made 08/14/2006 to accomodate file exchanges between different versions of MetaStar
            NewFrictionDataStructureOrigin = NewFrictionDataStructureOrigin + 1
        End If
        Call GetStringData(DataLine, CopyPointer, SepTypeComma, Temp, FieldLength, True)
        ' A non-empty field 4 rejects the whole line before anything is stored. Neither the
        ' default nor the types are touched in that case.
        If Len(Temp) > 0 Then
            'Changes made 08/14/2006 to accomodate file exchanges between different versions of MetaStar
            'Discard the variable material names and material geometry descriptions generated by a later version of
            '  MetaStar - otherwise, underlying pipe size and tube features cannot be matched
            Exit Sub
        End If
        ' Field 9 holds a field number, not data. Dataset reading starts at the field it names, so
        ' the count of empty padding fields before it does not matter to the reader.
        CopyPointer = GetFieldPosition(DataLine, SepTypeComma, 9, FieldLength, 1)
        Call GetIntegerData(DataLine, CopyPointer, SepTypeComma, Pointer, FieldLength)
        CopyPointer = GetFieldPosition(DataLine, SepTypeComma, Pointer, FieldLength, 1)
        Call GetStringData(DataLine, CopyPointer, SepTypeComma, NewFrictionDataSetDefault, FieldLength, True)
        ' After the default name comes the count. Each dataset then takes four fields: name,
        ' model, value, units.
        Call GetIntegerData(DataLine, CopyPointer, SepTypeComma, NewNumberOfFrictionDataSets, FieldLength)
        NewNumFrictionDataSets = mvarNumFrictionDataSets + NewNumberOfFrictionDataSets

        If NewNumberOfFrictionDataSets > 0 Then

            ' The arrays are grown for the worst case before duplicates are known, then trimmed to
            ' the real count after the loop.
            ReDim Preserve mvarFrictionDescription(NewNumFrictionDataSets)
            ReDim Preserve mvarFrictionModel(NewNumFrictionDataSets), mvarFrictionSourceDBIndex(NewNumFrictionDataSets)
            ReDim Preserve mvarFrictionDataStructureOrigin(NewNumFrictionDataSets), mvarFrictionValue(NewNumFrictionDataSets)
            ReDim Preserve mvarFrictionValueUnits(NewNumFrictionDataSets)

            For Index = 1 To NewNumberOfFrictionDataSets
                Call GetStringData(DataLine, CopyPointer, SepTypeComma, SizeData, FieldLength, True)
                ' Duplicates are checked by name across every database, so a dataset already
                ' loaded from any source keeps its values. The discarded fields are still read so
                ' that CopyPointer stays on the next dataset's name.
                If Not SpecificFrictionDataSetExists(SizeData) Then
                    mvarNumFrictionDataSets = mvarNumFrictionDataSets + 1
                    mvarFrictionDescription(mvarNumFrictionDataSets) = SizeData
                    Call GetIntegerData(DataLine, CopyPointer, SepTypeComma, mvarFrictionModel(mvarNumFrictionDataSets), FieldLength)
                    Call GetSingleData(DataLine, CopyPointer, SepTypeComma, mvarFrictionValue(mvarNumFrictionDataSets), FieldLength)
                    Call GetStringData(DataLine, CopyPointer, SepTypeComma, mvarFrictionValueUnits(mvarNumFrictionDataSets), FieldLength, True)
                    mvarFrictionSourceDBIndex(mvarNumFrictionDataSets) = SourceDBIndex
                    mvarFrictionDataStructureOrigin(mvarNumFrictionDataSets) = NewFrictionDataStructureOrigin
                Else
                    'Read, but discard, model, value, and unit information.
                    Call GetIntegerData(DataLine, CopyPointer, SepTypeComma, NewFrictionModel, FieldLength)
                    Call GetSingleData(DataLine, CopyPointer, SepTypeComma, NewFrictionValue, FieldLength)
                    Call GetStringData(DataLine, CopyPointer, SepTypeComma, Temp, FieldLength, True)
                End If
            Next Index

            ' Trims the unused slots left by skipped duplicates.
            ReDim Preserve mvarFrictionDescription(mvarNumFrictionDataSets)
            ReDim Preserve mvarFrictionModel(mvarNumFrictionDataSets), mvarFrictionSourceDBIndex(mvarNumFrictionDataSets)
            ReDim Preserve mvarFrictionDataStructureOrigin(mvarNumFrictionDataSets), mvarFrictionValue(mvarNumFrictionDataSets)
            ReDim Preserve mvarFrictionValueUnits(mvarNumFrictionDataSets)

        ElseIf NewNumFrictionDataSets = 0 Then

            ' Runs only when the line brings no datasets and none were stored. If the line has
            ' zero sets but the size already has some, nothing changes.
            Erase mvarFrictionDescription
            Erase mvarFrictionModel, mvarFrictionSourceDBIndex
            Erase mvarFrictionDataStructureOrigin, mvarFrictionValue
            Erase mvarFrictionValueUnits

        End If

        ' Runs even when every incoming dataset was a duplicate, so the line's default name can
        ' still be considered.
        Call SetFrictionDataSetAsDefault(NewFrictionDataSetDefault, SourceDBIndex, NewFrictionDataStructureOrigin)
        If Len(DataLine) > 0 Then
            ' Each type receives the same full data line and its source index.
            For ItmIndex = 1 To mvarNumTypes
                With mvarPipeType(ItmIndex)
                    Call .AddFrictionModels(DataLine, SourceDBIndex)
                End With
            Next ItmIndex
        End If
    End Sub

    ''' <summary>
    ''' Reads one size's insulation section from a data line. The section follows the friction
    ''' section, so its start field is found by skipping over the friction datasets.
    ''' </summary>
    Public Sub AddInsulationModels(ByRef DataLine As String, ByRef SourceDBIndex As Integer)
        'PURPOSE: Retrieve pipe insulation datasets from hard disk for 1 pipe type
        'INPUT  : DataLine = ASCII data line containing insulation datasets, read from the disk file
        '         SourceDBIndex = Database from which the data originated
        'Notes  ; MST pipe insulation structure now contains, for each dataset name, thickness and units
        '         Dataline     :-f-s-|ff-cc-ff-sf-cccccccc-s|, where f=field, s=field separator
        '       1-2 = MST
        '       3 = Material Geometry (1 = pipe-like; 2 = square duct; 3 = flat-plate(s)
        '       4 = Material name
        '       5 = size name
        '       5-color field separators
        '       Insulation Dataset Index (base-1)
        '       Number of insulation datasets
        '         REPEAT
        '            Dataset name
        '            Dataset database
        '            Dataset thickness
        '            Dataset thickness units
        '       2-field separator
        '       1 (for compatibility with the DRAWMOD.AddToMaterials fn
        Dim CopyPointer As Integer
        Dim Pointer As Integer
        Dim NewNumInsulationDateSets As Integer
        Dim Index As Integer
        Dim ItmIndex As Integer
        Dim SizeData As String
        Dim Temp As String
        Dim SepTypeComma As sepTypeEnum
        Dim FieldLength As Integer
        Dim StartField As Integer
        Dim NewInsulationDataSetDefault As String
        Dim NewInsulationDataStructureOrigin As Integer = 0
        Dim NewInsulationThickness As Single
        Dim NewNumberOfInsulationDataSets As Integer

        CopyPointer = 1
        SepTypeComma = sepTypeEnum.SepTypeComma
        CopyPointer = GetFieldPosition(DataLine, SepTypeComma, 3, FieldLength, 1)
        Call GetStringData(DataLine, CopyPointer, SepTypeComma, Temp, FieldLength, True)
        ' Field 3 decides the origin, as in AddFrictionModels.
        If Len(Temp) > 0 Then
            'Changes made 08/14/2006 to accomodate file exchanges between different versions of MetaStar
            NewInsulationDataStructureOrigin = NewInsulationDataStructureOrigin + 1
        End If
        Call GetStringData(DataLine, CopyPointer, SepTypeComma, Temp, FieldLength, True)
        ' A non-empty field 4 rejects the line before anything is stored.
        If Len(Temp) > 0 Then
            'Changes made 08/14/2006 to accomodate file exchanges between different versions of MetaStar
            'Discard the variable pipe material names and pipe size descriptions generated by a later version of MetaStar
            Exit Sub
        End If
        'First choose the location of the next insulation dataset
        StartField = InsulationDataSetStartField(DataLine)
        ' The first integer at StartField is the insulation version written by BuildData. It is
        ' read here only to move CopyPointer on to the default name.
        CopyPointer = GetFieldPosition(DataLine, SepTypeComma, StartField, FieldLength, 1)
        Call GetIntegerData(DataLine, CopyPointer, SepTypeComma, Pointer, FieldLength)
        Call GetStringData(DataLine, CopyPointer, SepTypeComma, NewInsulationDataSetDefault, FieldLength, True)
        ' Each dataset then takes four fields: name, database, thickness, units.
        Call GetIntegerData(DataLine, CopyPointer, SepTypeComma, NewNumberOfInsulationDataSets, FieldLength)
        NewNumInsulationDateSets = mvarNumInsulationDateSets + NewNumberOfInsulationDataSets

        If NewNumberOfInsulationDataSets > 0 Then

            ' Grown for the worst case, then trimmed after the loop once duplicates are known.
            ReDim Preserve mvarInsulationDescription(NewNumInsulationDateSets)
            ReDim Preserve mvarInsulationDatabase(NewNumInsulationDateSets), mvarInsulationSourceDBIndex(NewNumInsulationDateSets)
            ReDim Preserve mvarInsulationDataStructureOrigin(NewNumInsulationDateSets), mvarInsulationThickness(NewNumInsulationDateSets)
            ReDim Preserve mvarInsulationThicknessUnits(NewNumInsulationDateSets), mvarInsulationThicknessFeet(NewNumInsulationDateSets)

            For Index = 1 To NewNumberOfInsulationDataSets
                Call GetStringData(DataLine, CopyPointer, SepTypeComma, SizeData, FieldLength, True)
                ' A name stored from any database is skipped. Its three remaining fields are still
                ' read so that parsing stays aligned.
                If Not SpecificInsulationDataSetExists(SizeData) Then
                    mvarNumInsulationDateSets = mvarNumInsulationDateSets + 1
                    mvarInsulationDescription(mvarNumInsulationDateSets) = SizeData
                    Call GetStringData(DataLine, CopyPointer, SepTypeComma, mvarInsulationDatabase(mvarNumInsulationDateSets), FieldLength, True)
                    Call GetSingleData(DataLine, CopyPointer, SepTypeComma, mvarInsulationThickness(mvarNumInsulationDateSets), FieldLength)
                    Call GetStringData(DataLine, CopyPointer, SepTypeComma, mvarInsulationThicknessUnits(mvarNumInsulationDateSets), FieldLength, True)
                    mvarInsulationSourceDBIndex(mvarNumInsulationDateSets) = SourceDBIndex
                    mvarInsulationDataStructureOrigin(mvarNumInsulationDateSets) = NewInsulationDataStructureOrigin
                    ' Must follow the read of both thickness and units, because the thickness in
                    ' feet is derived from the pair.
                    Call SetInsulationThickness(mvarNumInsulationDateSets)
                Else
                    'Read, but discard, database, thickness, and unit information.
                    Call GetStringData(DataLine, CopyPointer, SepTypeComma, Temp, FieldLength, True)
                    Call GetSingleData(DataLine, CopyPointer, SepTypeComma, NewInsulationThickness, FieldLength)
                    Call GetStringData(DataLine, CopyPointer, SepTypeComma, Temp, FieldLength, True)
                End If
            Next Index

            ReDim Preserve mvarInsulationDescription(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationDatabase(mvarNumInsulationDateSets), mvarInsulationSourceDBIndex(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationDataStructureOrigin(mvarNumInsulationDateSets), mvarInsulationThickness(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationThicknessUnits(mvarNumInsulationDateSets), mvarInsulationThicknessFeet(mvarNumInsulationDateSets)

        ElseIf NewNumInsulationDateSets = 0 Then

            ' Only reached when the line brings no datasets and none were stored.
            Erase mvarInsulationDescription
            Erase mvarInsulationDatabase, mvarInsulationSourceDBIndex
            Erase mvarInsulationDataStructureOrigin, mvarInsulationThickness
            Erase mvarInsulationThicknessUnits, mvarInsulationThicknessFeet

        End If

        ' Runs even when every incoming dataset was a duplicate, so the line's default name can
        ' still be considered.
        Call SetInsulationDataSetAsDefault(NewInsulationDataSetDefault, SourceDBIndex, NewInsulationDataStructureOrigin)

        If Len(DataLine) > 0 Then
            For ItmIndex = 1 To mvarNumTypes
                With mvarPipeType(ItmIndex)
                    'Add insulation datasets to types, all data from the input file.
                    Call .AddInsulationModels(DataLine, SourceDBIndex)
                End With
            Next ItmIndex
        End If
    End Sub
    ''' <summary>
    ''' Returns the field number where the insulation section begins, based on the friction layout
    ''' BuildData writes.
    ''' </summary>
    Private Function InsulationDataSetStartField(ByRef DataLine As String) As Integer
        'PURPOSE: Retrieve the location in an input data string (as read from a diskfile) at which we should start reading insulation dataset data
        'INPUT  ; DataLine = data string as read from a diskfile
        Dim FieldLength As Integer
        Dim Temp As String
        Dim StartField As Integer                   'Is the current location in the DataLine from which to read
        Dim StepOne As Integer                      'Counts out the MST/pipematerial definition string, anc calls for the insulation-type data
        Dim StepTwo As Integer                      'Is the starting location for this pipe material's insulation type data.
        Dim SepTypeComma As sepTypeEnum
        Dim NumberOfInsulationDatasets As Integer       'Is the number of insulation dataset(s) for this particular pipe type

        SepTypeComma = sepTypeEnum.SepTypeComma
        StartField = 1
        'We begin by counting out, and discarding MST/MaterialGeometry/MaterialName/Type data.
        StartField = GetFieldPosition(DataLine, SepTypeComma, 9, FieldLength, 1)                'Discard MST/MaterialGeometry/MaterialName
        ' Field 9 holds the field number of the friction default name. That number is StepOne.
        Call GetIntegerData(DataLine, StartField, SepTypeComma, StepOne, FieldLength)            'Retrieve data following MST/MaterialGeometry/MaterialName
        StartField = GetFieldPosition(DataLine, SepTypeComma, StepOne, FieldLength, 1)          'Discard data
        Call GetStringData(DataLine, StartField, SepTypeComma, Temp, FieldLength, True)          'Discard default dataset name
        ' The integer read here sits right after the friction default, so it is the friction
        ' dataset count.
        Call GetIntegerData(DataLine, StartField, SepTypeComma, NumberOfInsulationDatasets, FieldLength)
        'Assume we have discarded the number of insulation datasets/Type; and that we are now STARTING with the next data = dataset name.
        StepTwo = StepOne
        ' This skips the friction default field, the count field and four fields per friction
        ' dataset. For example, StepOne 10 and 3 friction datasets give 10 + 2 + 12 = 24, which is
        ' the insulation version field.
        StepTwo = StepTwo + 2 + NumberOfInsulationDatasets * 4
        InsulationDataSetStartField = StepTwo

    End Function

    ''' <summary>
    ''' Compares exactly against every stored name from any database.
    ''' </summary>
    Public Function IsDuplicateInsulationName(ByRef NewInsulationName As String) As Boolean
        'PURPOSE: Test that the new name is not in the existing list of names
        'INPUT: NewInsulationName= string to evaluate against existing InsulationNames
        Dim Index As Integer
        IsDuplicateInsulationName = False
        For Index = 1 To NumInsulationDataSets()
            If NewInsulationName = InsulationDescription(Index) Then
                IsDuplicateInsulationName = True
                Exit For
            End If
        Next Index
    End Function

    ''' <summary>
    ''' Renames and edits one insulation dataset in this size and in every type. Returns False, with
    ''' nothing changed, if the old name is missing or the new name is already used.
    ''' </summary>
    Public Function ModifyInsulationDataSet(ByRef OldDataSetName As String, ByRef NewDataSetName As String, ByRef LocalInsulationThickness As Single, _
                ByRef LocalInsulationThicknessUnits As String, ByRef LocalInsulationDatabase As String) As Boolean
        Dim iIndex As Integer
        Dim TempBoolean As Boolean
        Dim Index As Integer
        ModifyInsulationDataSet = False
        ' The lookup searches all databases and edits the first dataset with the old name.
        iIndex = InsulationDataSetIndex(OldDataSetName)
        If iIndex = 0 Then Exit Function
        ' Keeping the same name is allowed, so values can be edited without a rename.
        If OldDataSetName = NewDataSetName Then
            'Have not changed name
        ElseIf IsDuplicateInsulationName(NewDataSetName) = True Then
            Exit Function
        End If
        ' The result reflects this size only. The types' results are not checked.
        ModifyInsulationDataSet = True
        mvarInsulationDescription(iIndex) = NewDataSetName

        ' Keeps the default pointing at the renamed dataset. Assigning through the property also
        ' clears the by-user flag.
        If InsulationDataSetDefault = OldDataSetName Then
            InsulationDataSetDefault = NewDataSetName
        End If
        mvarInsulationThickness(iIndex) = LocalInsulationThickness
        mvarInsulationThicknessUnits(iIndex) = LocalInsulationThicknessUnits
        ' Recomputes the thickness in feet after both thickness and units are set.
        Call SetInsulationThickness(iIndex)
        mvarInsulationDatabase(iIndex) = LocalInsulationDatabase

        ' Each type receives the old name, so types still holding the old name are updated.
        For Index = 1 To NumTypes()
            'First enusre that the insulation dataset associated with this particular size's type is defined, then modify the type's dataset name
            TempBoolean = PipeType(Index).ModifyInsulationDataSet(OldDataSetName, NewDataSetName, LocalInsulationThickness, LocalInsulationThicknessUnits, LocalInsulationDatabase)
        Next Index
    End Function

    ''' <summary>
    ''' Removes the first dataset with the name from this size, then from every type.
    ''' </summary>
    Public Function RemoveInsulationDataSet(ByRef DataSetDescription As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean
        'PURPOSE: Delete a pipe insulation dataset definition from the pipe size and from all of its types
        '       INPUT: DataSetDescription = dataset description
        '               SourceDBIndex = database from which the data originated
        '                       default = -1, remove data from any database
        '         Output = true or false - dataset successfully removed from the size and all of its types
        Dim Index As Integer                    'Address in the insulation arrays of the dataset to be removed
        Dim NewIndex As Integer                 'Sets new location in the array
        Dim TempBoolean As Boolean
        Dim RemoveFailed As Boolean

        RemoveInsulationDataSet = False
        Index = InsulationDataSetIndex(DataSetDescription, SourceDBIndex)
        If Index = 0 Then
            Exit Function
        End If
        If SourceDBIndex = -1 Then
        ElseIf mvarInsulationSourceDBIndex(Index) <> SourceDBIndex Then
            Exit Function
        End If
        'Shift all subsequent datasets one place down, beginning at the removed dataset
        For NewIndex = Index To mvarNumInsulationDateSets - 1
            mvarInsulationDescription(NewIndex) = mvarInsulationDescription(NewIndex + 1)
            mvarInsulationDatabase(NewIndex) = mvarInsulationDatabase(NewIndex + 1)
            mvarInsulationSourceDBIndex(NewIndex) = mvarInsulationSourceDBIndex(NewIndex + 1)
            mvarInsulationDataStructureOrigin(NewIndex) = mvarInsulationDataStructureOrigin(NewIndex + 1)
            mvarInsulationThickness(NewIndex) = mvarInsulationThickness(NewIndex + 1)
            mvarInsulationThicknessUnits(NewIndex) = mvarInsulationThicknessUnits(NewIndex + 1)
            mvarInsulationThicknessFeet(NewIndex) = mvarInsulationThicknessFeet(NewIndex + 1)
        Next NewIndex
        mvarNumInsulationDateSets = mvarNumInsulationDateSets - 1
        'REDIMENSION the arrays
        If mvarNumInsulationDateSets > 0 Then
            ReDim Preserve mvarInsulationDescription(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationDatabase(mvarNumInsulationDateSets), mvarInsulationSourceDBIndex(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationDataStructureOrigin(mvarNumInsulationDateSets), mvarInsulationThickness(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationThicknessUnits(mvarNumInsulationDateSets), mvarInsulationThicknessFeet(mvarNumInsulationDateSets)
        Else
            Erase mvarInsulationDescription
            Erase mvarInsulationDatabase, mvarInsulationSourceDBIndex
            Erase mvarInsulationDataStructureOrigin, mvarInsulationThickness
            Erase mvarInsulationThicknessUnits, mvarInsulationThicknessFeet
        End If
        ' The size's dataset is already gone at this point. A failure in any type turns the result
        ' to False, but the removal from the size is not undone.
        RemoveInsulationDataSet = True
        RemoveFailed = False
        For Index = 1 To NumTypes()
            'Remove the dataset assignment from each type of this size
            TempBoolean = PipeType(Index).RemoveInsulationDataSet(DataSetDescription, SourceDBIndex)
            If Not TempBoolean Then
                RemoveFailed = True
            End If
        Next Index
        If RemoveFailed Then RemoveInsulationDataSet = False
    End Function

    ''' <summary>
    ''' Same decision table as SetFrictionDataSetAsDefault, except that two datasets from the same
    ''' source type never change the default, and origin is not compared.
    ''' </summary>
    Private Sub SetInsulationDataSetAsDefault(ByRef ProposedDataSetDefault As String, Optional ByRef SourceDBIndex As Integer = 2, Optional ByRef DataStructureOrigin As Integer = 0)
        'PURPOSE: Make sure the default value defined for the pipe/duct/tube type is pointing to a dataset defined in the corresponding material record

        '         SourceDBIndex: The database from which the dataset is derived
        'INPUT: ProposedDataSetDefault = a dataset name (if empty, choose the first dataset imported from ISIS)
        '         DefaultDataStructureOrigin = "1"; dataset derived from the Dreamweaver-generated MST file, produced by Dreamweaver UI
        '                                      "0"; dataset derived from a legacy (essentially, MetaStar 11-) database.
        '     DefaultDatabase: default insulation default database=0
        '                      ASED Database=2
        '                      Scenario database, if different from the default database and the ASED database=3
        'NOTE:    InsulationDatabaseSummer = scenario database - input a warning if the user changes the default dataset name, messing up the insulation dataset used in the ISIS run
        Dim Current As Integer
        Dim Proposed As Integer
        Dim CurrentDBSourceType As Integer
        Dim ProposedDBSourceType As Integer


        If Len(mvarInsulationDataSetDefault) = 0 And Len(ProposedDataSetDefault) = 0 Then
            If mvarNumInsulationDateSets > 0 Then
                InsulationDataSetDefault = mvarInsulationDescription(1)
            End If
            Exit Sub
        End If
        If Len(mvarInsulationDataSetDefault) = 0 And Len(ProposedDataSetDefault) > 0 Then
            If SpecificInsulationDataSetExists(ProposedDataSetDefault) = True Then
                InsulationDataSetDefault = ProposedDataSetDefault
            ElseIf mvarNumInsulationDateSets > 0 Then
                InsulationDataSetDefault = mvarInsulationDescription(1)
            End If
            Exit Sub
        ElseIf Len(mvarInsulationDataSetDefault) > 0 And Len(ProposedDataSetDefault) = 0 Then
            Exit Sub
        ElseIf SpecificInsulationDataSetExists(ProposedDataSetDefault) = True Then
            ' Both names are looked up across all databases, so the first stored match of each
            ' decides the source types.
            Current = InsulationDataSetIndex(mvarInsulationDataSetDefault)
            CurrentDBSourceType = DatabaseObj(mvarInsulationSourceDBIndex(Current)).DBSourceType
            Proposed = InsulationDataSetIndex(ProposedDataSetDefault)
            ProposedDBSourceType = DatabaseObj(mvarInsulationSourceDBIndex(Proposed)).DBSourceType
            If Current = 0 Then
                'Database = 0 = default Insulation database (never been created - quasi impossible in existing file
                InsulationDataSetDefault = ProposedDataSetDefault
            ElseIf ProposedDBSourceType = CurrentDBSourceType Then
                'Do not bother to change the assigned default dataset name if the proposed dataset is from the same database as the current dataset.
            ElseIf ProposedDBSourceType = 2 Then
                'Change even if the dataset is from the default database - require the user to change the dataset at properties form, if desired
                InsulationDataSetDefault = ProposedDataSetDefault
            ElseIf CurrentDBSourceType = 2 Then
                'Do not replace ASED database-derived dataset name with a ScenarioDatabase-derived dataset name
            ElseIf (ProposedDBSourceType >= 3) Then
                ' A proposal from a database of type 3 or above wins only if its database index is
                ' higher than the current default's.
                If mvarInsulationSourceDBIndex(Proposed) > mvarInsulationSourceDBIndex(Current) Then
                    'Do not replace ANY-database-derived dataset name with a ScenarioDatabase-derived dataset name
                    InsulationDataSetDefault = ProposedDataSetDefault
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' True if any dataset with this name exists. A SourceDBIndex below 0 searches all databases.
    ''' </summary>
    Private Function SpecificInsulationDataSetExists(ByRef InsulationDataSet As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean
        'PURPOSE: Is a specific pipe insulation dataset defined for this pipe size?
        '       INPUT: InsulationDataSet = name of specific pipe insulation dataset to look for
        '             SourceDBIndex >=0 = database that must be searched for matches
        '                           <0 = look in all databases
        '      OUTPUT: True, if this dataset is defined; False, if not
        If InsulationDataSetIndex(InsulationDataSet, SourceDBIndex) = 0 Then
            SpecificInsulationDataSetExists = False
        Else
            SpecificInsulationDataSetExists = True
        End If
    End Function

    ''' <summary>
    ''' Origin value for data read from the MST file. Callers pass it minus one to mean origin 0.
    ''' </summary>
    Private Function ThisSourceMST() As Integer
        ThisSourceMST = 1
    End Function

    ''' <summary>
    ''' Writes one line. The first three fields are geometry, material name and size name, followed
    ''' by five empty fields. Field 9 holds the start field of the friction default. After the
    ''' friction default, its count and four fields per dataset, come the insulation version, the
    ''' insulation default, its count and four fields per dataset.
    ''' </summary>
    Public Function BuildData(Optional ByRef BuildDBIndex As Integer = -1, Optional ByRef OriginMST As Integer = 1) As String
        'PURPOSE: Convert current material's pipe size-specific input data into a single string that can be written to disk
        'INPUT: BuildDBIndex = Database index to be included in output string
        '       OriginMST = Origin MST from which the material was defined
        'OUTPUT: String containing current material's data
        'NOTES: This function is called by routine AddToMaterials in module DrawMod (AddToMaterials is called by localDB)

        'Wed 2/3/99
        'CANNOT evaluate if there is no test to determine if a material HAS insulation
        Dim SizeData As String                              'UNDERLYING pipe size data to be input/output
        Dim ItmSep As String                                'String substituted for sepChar
        Dim SepTypeComma As sepTypeEnum
        Dim i As Integer
        Dim LocalNumFrictionDataSets As Integer
        Dim LocalNumInsulationDataSets As Integer

        ' When EXE_Mode is true, errors such as reading erased arrays are skipped and the line is
        ' built from whatever succeeded.
        If EXE_Mode Then On Error Resume Next
        LocalNumFrictionDataSets = 0
        For i = 1 To mvarNumFrictionDataSets
            If (mvarFrictionSourceDBIndex(i) = BuildDBIndex Or BuildDBIndex = -1) And (mvarFrictionDataStructureOrigin(i) = OriginMST Or OriginMST = -1) Then
                LocalNumFrictionDataSets = LocalNumFrictionDataSets + 1
            End If
        Next i
        LocalNumInsulationDataSets = 0
        For i = 1 To mvarNumInsulationDateSets
            If (mvarInsulationSourceDBIndex(i) = BuildDBIndex Or BuildDBIndex = -1) And (mvarInsulationDataStructureOrigin(i) = OriginMST Or OriginMST = -1) Then
                LocalNumInsulationDataSets = LocalNumInsulationDataSets + 1
            End If
        Next i
        ' Returns an empty string when nothing matches the filter and neither default was set by
        ' the user. AddNewType treats an empty string as nothing to load.
        If LocalNumFrictionDataSets = 0 And LocalNumInsulationDataSets = 0 And FrictionDataSetDefaultSetByUser = False And InsulationDataSetDefaultSetByUser = False Then
            BuildData = ""
            Exit Function
        End If

        SepTypeComma = sepTypeEnum.SepTypeComma
        ItmSep = GetSepTypeCharacter(SepTypeComma)

        SizeData = ToSTR(MaterialGeometry)              'Must be converted to a string for later writing to disk
        SizeData = SizeData & ItmSep & mvarMaterialName 'Design/clarity
        SizeData = SizeData & ItmSep & mvarName 'Design/clarity 
        ' Fields 4 to 8 are empty. The readers check field 4 for emptiness and find their data
        ' through field 9.
        SizeData &= New String(ItmSep, 5)
        SizeData = SizeData & ItmSep & CDecimalWrite(ToSTR(MSTFrictionDataField(MaterialGeometry))) 'New 04/26/04

        Select Case MaterialGeometry
            Case 0
            Case Else
                ' For any geometry other than 0, four more empty fields come before the friction
                ' default. The value in field 9 must point past them.
                SizeData &= New String(ItmSep, 4)
        End Select

        'Include the default friction database in the output string.
        SizeData = SizeData & ItmSep & CDecimalWrite(FrictionDataSetDefault)
        ' The count is taken with the same database and origin arguments as the loop below.
        SizeData = SizeData & ItmSep & CDecimalWrite(ToSTR(LocalNumFrictionDataSets))
        For i = 1 To mvarNumFrictionDataSets
            If (mvarFrictionSourceDBIndex(i) = BuildDBIndex Or BuildDBIndex = -1) And (mvarFrictionDataStructureOrigin(i) = OriginMST Or OriginMST = -1) Then
                SizeData = SizeData & ItmSep & mvarFrictionDescription(i)
                SizeData = SizeData & ItmSep & CDecimalWrite(ToSTR(mvarFrictionModel(i)))
                SizeData = SizeData & ItmSep & CDecimalWrite(ToSTR(mvarFrictionValue(i)))
                SizeData = SizeData & ItmSep & mvarFrictionValueUnits(i)
            End If
        Next i

        ' The insulation section starts here. InsulationDataSetStartField expects this to be the
        ' field right after the last friction dataset.
        SizeData = SizeData & ItmSep & CDecimalWrite(ToSTR(mvarInsulationVersion))
        SizeData = SizeData & ItmSep & CDecimalWrite(InsulationDataSetDefault)
        SizeData = SizeData & ItmSep & CDecimalWrite(ToSTR(LocalNumInsulationDataSets))
        For i = 1 To mvarNumInsulationDateSets
            'Is the insulation data set associated with the local MST file OR
            'a database from which we are retrieving data?
            If (mvarInsulationSourceDBIndex(i) = BuildDBIndex Or BuildDBIndex = -1) And (mvarInsulationDataStructureOrigin(i) = OriginMST Or OriginMST = -1) Then
                SizeData = SizeData & ItmSep & mvarInsulationDescription(i)
                SizeData = SizeData & ItmSep & mvarInsulationDatabase(i)
                SizeData = SizeData & ItmSep & CDecimalWrite(ToSTR(mvarInsulationThickness(i)))
                SizeData = SizeData & ItmSep & mvarInsulationThicknessUnits(i)
            End If
        Next i
        BuildData = SizeData
    End Function

    ''' <summary>
    ''' Removes the first type whose name matches exactly, case included. With a SourceDBIndex, that
    ''' type must come from that database or nothing is removed.
    ''' </summary>
    Public Function RemoveType(ByRef LocalTypeName As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean
        Dim Index As Integer
        Dim NewIndex As Integer
        Dim TypeFound As Boolean

        RemoveType = False
        TypeFound = False
        For Index = 1 To mvarNumTypes
            If LocalTypeName = mvarPipeType(Index).Name Then
                TypeFound = True
                Exit For
            End If
        Next Index

        If Not TypeFound Then Exit Function
        ' Only the first name match is checked. A different source database fails the call, even
        ' if a later type has the same name.
        If SourceDBIndex = -1 Then
        ElseIf mvarPipeType(Index).MSTSourceDBIndex <> SourceDBIndex Then
            Exit Function
        End If
        ' Shifts later types down by one, then clears and drops the last slot.
        For NewIndex = Index To mvarNumTypes - 1
            mvarPipeType(NewIndex) = mvarPipeType(NewIndex + 1)
        Next
        mvarPipeType(mvarNumTypes) = Nothing
        mvarNumTypes = mvarNumTypes - 1
        ReDim Preserve mvarPipeType(mvarNumTypes)
        RemoveType = True
    End Function

    ''' <summary>
    ''' Compares names after both sides are passed through ToUpperAFT, using MSTMatch. Returns
    ''' the first match, or 0.
    ''' </summary>
    Public Function GetTypeIndex(ByVal TypeName_Renamed As String) As Integer

        'PURPOSE: Test to determine if a pipe type name is defined for the material
        'INPUT: TypeName_Renamed= String
        'OUTPUT: Integer
        '   If == 0, no pipe type for this pipe material matches the input string
        '   If > 0, pipe type for this pipe material matches the input string
        'NOTES: Called by AddToPipeSizes (which is itself called by localDB and local Scenario database)
        Dim Index As Integer
        Dim StringOut As String

        If EXE_Mode Then On Error Resume Next
        ' TypeName_Renamed is ByVal, so the caller's string is not changed.
        TypeName_Renamed = ToUpperAFT(TypeName_Renamed)
        GetTypeIndex = 0
        For Index = 1 To mvarNumTypes
            StringOut = ToUpperAFT(mvarPipeType(Index).Name)
            If MSTMatch(TypeName_Renamed, StringOut) = True Then
                GetTypeIndex = Index
                Exit For
            End If
        Next Index
    End Function

    ''' <summary>
    ''' Returns the index of an existing type with exactly this name, or creates the type and loads
    ''' into it all datasets of this size, for each database from 1 to NumDatabases.
    ''' </summary>
    Public Function AddNewType(ByRef TypeName_Renamed As String) As Integer
        'PURPOSE: Add a pipe size type 
        'INPUT: TypeName_Renamed = new type's name
        'OUTPUT: AddNewType = new NumTypes number
        'NOTES: Called by AddToPipeSizes (which is itself called by localDB and local Scenario database), or by ModifyTypes
        Dim ModelData As String
        Dim InsulationData As String
        Dim FieldLength As Integer
        Dim TypeFound As Boolean
        Dim ItmStr As String
        Dim Index As Integer
        Dim DBIndex As Integer
        Dim TopPtr As Integer
        Dim SepTypeComma As sepTypeEnum

        If EXE_Mode Then On Error Resume Next
        SepTypeComma = sepTypeEnum.SepTypeComma
        ItmStr = GetSepTypeCharacter(SepTypeComma)
        TypeFound = False
        For Index = 1 To mvarNumTypes
            If TypeName_Renamed = mvarPipeType(Index).Name Then
                TypeFound = True
                AddNewType = Index
                Exit Function
            End If
        Next Index
        If TypeFound = False Then
            ' The first new type replaces the placeholder left in slot 1 by the constructor.
            mvarNumTypes = mvarNumTypes + 1
            ReDim Preserve mvarPipeType(mvarNumTypes)
            mvarPipeType(mvarNumTypes) = New CPipeType
            With mvarPipeType(mvarNumTypes)
                .Name = TypeName_Renamed
                .MaterialName = mvarMaterialName
                .SizeName = mvarName
                .MaterialGeometry = MaterialGeometry
                'Call BuildData to load the material's friction datasets...
                For DBIndex = 1 To NumDatabases
                    '...from the MST file
                    ModelData = BuildData(DBIndex, ThisSourceMST)
                    ' BuildData serializes this size's own origin-1 datasets for this database.
                    ' Field 3 holds the size name, so the parser in this class reads the line as
                    ' origin 1.
                    If Len(ModelData) > 0 Then
                        'Validated 041507 - .Name is the MST itself - discretize the ModelData string to place data into three name locations
                        Call .AddFrictionModels(ModelData, DBIndex)                     'NOTE: DB Arg may be -1 (for all data sets) or >=1 (for a particular scenario)
                    End If
                    'Yes, this name is confusing, but it means that this code works for Dreamweaver-generated TypeName differently than for pre-Dreamweaver
                    ModelData = BuildData(DBIndex, ThisSourceMST - 1)
                    ' The origin-0 datasets are written separately.
                    If Len(ModelData) > 0 Then
                        TopPtr = GetFieldPosition(ModelData, SepTypeComma, 4, FieldLength, 1)
                        ' The rebuilt line keeps geometry and material name but leaves field 3
                        ' empty, so the parser in this class reads it as origin 0.
                        ModelData = ToSTR(MaterialGeometry) & ItmStr & mvarMaterialName & ItmStr & ItmStr & ItmStr & RightX(ModelData, TopPtr)
                        Call .AddFrictionModels(ModelData, DBIndex)                     'NOTE: DB Arg may be -1 (for all data sets) or >=1 (for a particular scenario)
                    End If
                    'Call BuildData to load the material's insulation datasets
                    InsulationData = BuildData(DBIndex, ThisSourceMST)
                    ' The same BuildData line carries both sections. Here it is passed on for its
                    ' insulation section.
                    If Len(InsulationData) > 0 Then
                        'Validated 041507 - .Name is the MST itself - discretize the ModelData string to place data into three name locations
                        Call .AddInsulationModels(InsulationData, DBIndex)                     'NOTE: DB Arg may be -1 (for all data sets) or >=1 (for a particular scenario)
                    End If

                    InsulationData = BuildData(DBIndex, ThisSourceMST - 1)
                    If Len(InsulationData) > 0 Then
                        TopPtr = GetFieldPosition(InsulationData, SepTypeComma, 4, FieldLength, 1)
                        ' Field 3 is left empty as for friction, so the line is read as origin 0.
                        InsulationData = ToSTR(MaterialGeometry) & ItmStr & mvarMaterialName & ItmStr & ItmStr & ItmStr & RightX(InsulationData, TopPtr)
                        Call .AddInsulationModels(InsulationData, DBIndex)                     'NOTE: DB Arg may be -1 (for all data sets) or >=1 (for a particular scenario)
                    End If


                Next DBIndex
            End With
            AddNewType = mvarNumTypes
        End If

    End Function

    Public Sub DeleteType(ByRef TypeIndex As Integer)
        Dim i As Integer
        'Purpose: Deleter the pipe type from the PipeType() array

        If EXE_Mode Then On Error Resume Next
        ' Valid indexes run from 1 to mvarNumTypes. Anything else returns without a change.
        If TypeIndex <= 0 Or TypeIndex > mvarNumTypes Then
            'A Type name == LocalTypeName does not exist, so exit, ASSUMING THAT NO INDEX CAN DO MORE THAN POINT TO ONE DATASET,
            Exit Sub
        End If
        ' The removed slot is released first, then overwritten by the shift.
        mvarPipeType(TypeIndex) = Nothing
        For i = TypeIndex + 1 To mvarNumTypes
            mvarPipeType(i - 1) = mvarPipeType(i)
        Next
        mvarNumTypes = mvarNumTypes - 1
        ReDim Preserve mvarPipeType(mvarNumTypes)
    End Sub

    Private Sub Class_Initialize_Renamed()
        If EXE_Mode Then On Error Resume Next
        ' The type count starts at 0 even though slot 1 holds an object, so every loop over the
        ' types skips the placeholder.
        mvarNumTypes = 0
        ReDim mvarPipeType(1)
        mvarPipeType(1) = New CPipeType
        FrictionDataSetDefaultSetByUser = False
        InsulationDataSetDefaultSetByUser = False
        mvarNumFrictionDataSets = 0
        mvarNumInsulationDateSets = 0
        mvarFrictionDataSetDefault = ""
        mvarInsulationDataSetDefault = ""
        ' -1 until a caller assigns a source database.
        MSTSourceDBIndex = -1

        'Changes made 02/01/2007 to account for retrieval of ISIS data
        mvarInsulationVersion = 1
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    ''' <summary>
    ''' Stores thickness times the factor from Convert_To_Feet, or 0 when the units are not
    ''' recognised. For example, a factor of 1/12 turns 6 into 0.5.
    ''' </summary>
    Private Function SetInsulationThickness(ByRef Index As Integer)             '9/27/2004
        If UnitsExist(mvarInsulationThicknessUnits(Index)) Then
            mvarInsulationThicknessFeet(Index) = mvarInsulationThickness(Index) * Convert_To_Feet(mvarInsulationThicknessUnits(Index))
        Else
            mvarInsulationThicknessFeet(Index) = 0.0#
        End If
    End Function

    ''' <summary>
    ''' Renames and edits one friction dataset in this size and in every type. Returns False, with
    ''' nothing changed, if the old name is missing or the new name is already used.
    ''' </summary>
    Public Function ModifyFrictionDataSet(ByRef OldDataSetName As String, ByRef NewDataSetName As String, ByRef LocalFrictionValue As Single, ByRef LocalFrictionValueUnits As String, ByRef LocalFrictionModel As Integer) As Boolean
        Dim iIndex As Integer
        Dim TempBoolean As Boolean
        Dim Index As Integer
        ModifyFrictionDataSet = False

        ' The lookup searches all databases and edits the first dataset with the old name.
        iIndex = FrictionDataSetIndex(OldDataSetName)
        If iIndex = 0 Then Exit Function
        If OldDataSetName = NewDataSetName Then
            'Have not changed name
        ElseIf IsDuplicateFrictionName(NewDataSetName) = True Then
            Exit Function
        End If
        ' The result reflects this size only. The types' results are not checked.
        ModifyFrictionDataSet = True
        mvarFrictionDescription(iIndex) = NewDataSetName

        ' Keeps the default on the renamed dataset. Assigning through the property clears
        ' FrictionDataSetDefaultSetByUser.
        If FrictionDataSetDefault = OldDataSetName Then
            FrictionDataSetDefault = NewDataSetName
        End If
        mvarFrictionValue(iIndex) = LocalFrictionValue
        mvarFrictionValueUnits(iIndex) = LocalFrictionValueUnits

        mvarFrictionModel(iIndex) = LocalFrictionModel


        For Index = 1 To NumTypes()
            'First ensure that the friction dataset associated with this particular size's type is defined, then modify the type's dataset name
            TempBoolean = PipeType(Index).ModifyFrictionDataSet(OldDataSetName, NewDataSetName, LocalFrictionValue, LocalFrictionValueUnits, LocalFrictionModel)
        Next Index
    End Function

    Private Sub Class_Terminate_Renamed()
        Dim Index As Integer
        'Purpose: Terminates all pipe sizing variables
        If EXE_Mode Then On Error Resume Next

        For Index = 1 To mvarNumTypes
            mvarPipeType(Index) = Nothing
        Next Index
    End Sub

    ''' <summary>
    ''' Sets this size's Name, not MaterialName, and copies the new name into each type's SizeName.
    ''' </summary>
    Public Sub RenamePipeMaterial(ByRef NewName As String)
        ' PURPOSE: Rename a pipe material by changing its name
        '   INPUT: NewName = new material name
        '     Created: 3/28/02
        '       Notes: First change the material's name itself, then change all types belonging to that material

        mvarName = NewName
        Dim Index As Integer
        For Index = 1 To NumTypes()
            'Change the size name of all Types to the new name
            PipeType(Index).SizeName = NewName
        Next Index
    End Sub

    Public Function IsDuplicateFrictionName(ByRef NewFrictionName As String) As Boolean
        'PURPOSE: Test that the new name is not in the existing list of names
        'INPUT: NewFrictionName= string to evaluate against existing FrictionNames
        Dim Index As Integer
        IsDuplicateFrictionName = False
        ' Checks names from every database.
        For Index = 1 To NumFrictionDataSets()
            If NewFrictionName = FrictionDescription(Index) Then
                IsDuplicateFrictionName = True
                Exit For
            End If
        Next Index
    End Function

    Public Function RemoveFrictionDataSet(ByRef DataSetDescription As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean
        'PURPOSE: Delete a pipe friction dataset definition, if not assigned to any Type in the Pipe Size
        '       INPUT: DataSetDescription = dataset description 
        '               SourceDBIndex = database from which the data originated
        '                       default = -1, remove data from any database
        '                       otherwise, must equal to one of the imported ISIS databases
        '         Output = true or false - dataset successfully removed from the database
        Dim Index As Integer                    'Address in the PipeFriction array of the dataset to be removed
        Dim NewIndex As Integer                 'Sets new location in the array 
        Dim TempBoolean As Boolean
        Dim RemoveFailed As Boolean

        RemoveFrictionDataSet = False
        ' Only the first dataset with this name in the given database is removed.
        Index = FrictionDataSetIndex(DataSetDescription, SourceDBIndex)
        If Index = 0 Then
            Exit Function
        End If
        If SourceDBIndex = -1 Then
        ElseIf mvarFrictionSourceDBIndex(Index) <> SourceDBIndex Then
            Exit Function
        End If
        'Shift all subsequent datasets one place down, beginning at the removed dataset
        For NewIndex = Index To mvarNumFrictionDataSets - 1
            mvarFrictionDescription(NewIndex) = mvarFrictionDescription(NewIndex + 1)
            mvarFrictionModel(NewIndex) = mvarFrictionModel(NewIndex + 1)
            mvarFrictionSourceDBIndex(NewIndex) = mvarFrictionSourceDBIndex(NewIndex + 1)
            mvarFrictionDataStructureOrigin(NewIndex) = mvarFrictionDataStructureOrigin(NewIndex + 1)
            mvarFrictionValue(NewIndex) = mvarFrictionValue(NewIndex + 1)
            mvarFrictionValueUnits(NewIndex) = mvarFrictionValueUnits(NewIndex + 1)
        Next NewIndex
        ' Unlike insulation removal, when the count reaches zero the arrays are kept with only
        ' slot 0 instead of being erased.
        mvarNumFrictionDataSets = mvarNumFrictionDataSets - 1
        'REDIMENSION the arrays
        ReDim Preserve mvarFrictionDescription(mvarNumFrictionDataSets), mvarFrictionModel(mvarNumFrictionDataSets), mvarFrictionSourceDBIndex(mvarNumFrictionDataSets), mvarFrictionDataStructureOrigin(mvarNumFrictionDataSets), mvarFrictionValue(mvarNumFrictionDataSets), mvarFrictionValueUnits(mvarNumFrictionDataSets)
        RemoveFrictionDataSet = True
        RemoveFailed = False
        ' The size's dataset is already removed. A failure in any type turns the result to False,
        ' but the removal from the size is not undone.
        For Index = 1 To NumTypes()
            'First enusre that the friction dataset associated with this particular size's type is defined, then remove the type's dataset assignment
            TempBoolean = PipeType(Index).RemoveFrictionDataSet(DataSetDescription, SourceDBIndex)
            If Not TempBoolean Then
                RemoveFailed = True
            End If
        Next Index
        If RemoveFailed Then RemoveFrictionDataSet = False
    End Function

    Private Function SpecificFrictionDataSetExists(ByRef FrictionDataSet As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean
        'PURPOSE: Is a specific pipe friction dataset defined and assigned to this pipe material type?
        '       INPUT: FrictionDataSet = name of specific pipe friction dataset to look for in the material type array
        '             SourceDBIndex >=0 = database that must be searched for matches
        '                           <0 = look in all databases
        '      OUTPUT: True, if this dataset is defined; False, if not
        '       NOTES: This test prevents duplicate friction dataset assignments to a type
        Dim Index As Integer
        SpecificFrictionDataSetExists = False
        ' Existence is tested by name only. A SourceDBIndex below 0 searches every database.
        Index = FrictionDataSetIndex(FrictionDataSet, SourceDBIndex)
        If Index = 0 Then Exit Function
        SpecificFrictionDataSetExists = True
    End Function
End Class
