''' <summary>
''' Holds one pipe type (material, size, inside diameter, wall thickness and optional
''' non-cylindrical dimensions) together with two lists of named data sets, friction and insulation,
''' which are read from and written to comma-separated database records. AddFrictionModels and
''' AddInsulationModels parse a record and append only the sets whose names are new. Each appended
''' set is stamped with the source database index and a structure origin, and
''' SetFrictionDataSetAsDefault or SetInsulationDataSetAsDefault then decides whether the record's
''' default replaces the current one. Each list is kept as parallel 1-based arrays plus a count, so
''' every add, remove and resize must touch all arrays of that list together. BuildData writes the
''' record back, filtered by database index and origin, in the field layout that the readers expect.
''' </summary>
Friend Class CPipeType

    ''' <summary>
    ''' Starts at -1. BuildData keeps a record with no matching data sets only when the database
    ''' being built has this index.
    ''' </summary>
    Public MSTSourceDBIndex As Integer

    Public MaterialName As String
    ' Material geometries (MaterialGeometry), as GlobalMod.PipeGeomEnum.
    Private Enum enumGeometry
        ''' <summary>
        ''' BuildData writes no non-cylinder fields when MaterialGeometry equals this value.
        ''' </summary>
        CIRC = PipeGeomEnum.pipeGeomCylindrical
    End Enum
    ''' <summary>
    ''' Written as field 1. It decides whether the four NonCylinder fields are written, and it is
    ''' passed to MSTFrictionDataField to produce field 9.
    ''' </summary>
    Public MaterialGeometry As Integer
    Public SizeName, Name As String
    ''' <summary>
    ''' Starts at -1 with IDUnits "None". An ID above 0, or units other than "None", lets BuildData
    ''' write a record that otherwise has no data sets.
    ''' </summary>
    Public ID As Single
    Public IDUnits As String

    ''' <summary>
    ''' Read and written through WallThickness, whose setter also refreshes the feet value below.
    ''' </summary>
    Private mvarWallThickness As Single
    Private mvarWallThicknessUnits As String
    ''' <summary>
    ''' Cached wall thickness in feet. Both WallThickness and WallThicknessUnits recompute it, so
    ''' the two can be assigned in either order.
    ''' </summary>
    Private mvarWallThicknessFeet As Single

    Public RoughnessType As Integer
    Public Roughness As Single
    Public RoughnessUnits As String
    ''' <summary>
    ''' Written by BuildData, with its units and NonCylinder2, only for non-cylindrical geometry.
    ''' </summary>
    Public NonCylinder1 As Single
    Public NonCylinder1Units As String
    Public NonCylinder2 As Single
    Public NonCylinder2Units As String

    ''' <summary>
    ''' Friction sets are stored in six parallel arrays: element i of each array describes set i,
    ''' for i from 1 to mvarNumFrictionDataSets. Element 0 is never filled by the add routines.
    ''' </summary>
    Private mvarFrictionDescription() As String 'Friction data set name
    Private mvarFrictionModel() As Integer
    Private mvarFrictionSourceDBIndex() As Integer 'Database source ID (sum of those for -1, DataAddInAccess, DataAddInXML, ... custom databases ...)
    Private mvarFrictionDataStructureOrigin() As Integer '0 = oldest dBase structure (original MST), PCAd = 1 st databse addition, etc.
    Private mvarFrictionValue() As Single
    Private mvarFrictionValueUnits() As String
    ''' <summary>
    ''' The name of a set, not an index. Assigning it through FrictionDataSetDefault also clears
    ''' FrictionDataSetDefaultSetByUser.
    ''' </summary>
    Private mvarFrictionDataSetDefault As String 'Name of the favored friction data set
    ''' <summary>
    ''' The number of friction sets actually filled, which is also the upper bound the arrays are
    ''' trimmed to after an add or remove.
    ''' </summary>
    Private mvarNumFrictionDataSets As Integer
    ''' <summary>
    ''' The origin number of the current friction default, stored as text.
    ''' SetFrictionDataSetAsDefault converts it with CInt to compare against a proposed origin.
    ''' </summary>
    Public FrictionDataSetDefaultDataStructureOrigin As String
    ''' <summary>
    ''' Cleared by every assignment through the FrictionDataSetDefault property. If true, BuildData
    ''' writes the record even when no friction or insulation sets match.
    ''' </summary>
    Public FrictionDataSetDefaultSetByUser As Boolean

    ''' <summary>
    ''' Insulation sets are stored in seven parallel arrays with the same 1-based layout as the
    ''' friction arrays, plus a thickness converted to feet.
    ''' </summary>
    Private mvarInsulationDescription() As String 'Insulation data set name
    Private mvarInsulationDatabase() As String 'Insulation data set name
    Private mvarInsulationSourceDBIndex() As Integer 'Database source ID (sum of those for -1, DataAddInAccess, DataAddInXML, ... custom databases ...)
    Private mvarInsulationDataStructureOrigin() As Integer '0 = oldest dBase structure (original MST), PCAd = 1 st databse addition, etc.
    Private mvarInsulationThickness() As Single
    Private mvarInsulationThicknessUnits() As String
    Private mvarInsulationDataSetDefault As String 'Name of the favored insulation data set
    ''' <summary>
    ''' The count of filled insulation sets. The insulation arrays are resized to it, or set to
    ''' Nothing when it reaches 0.
    ''' </summary>
    Private mvarNumInsulationDateSets As Integer
    Public InsulationDataSetDefaultSetByUser As Boolean
    ''' <summary>
    ''' Derived by SetInsulationThickness from thickness and units, and 0 when the units are not
    ''' recognised.
    ''' </summary>
    Private mvarInsulationThicknessFeet() As Single
    ''' <summary>
    ''' Set to 1 by the constructor and written as the first field of the insulation block.
    ''' AddInsulationModels reads that field into FieldCount.
    ''' </summary>
    Private mvarInsulationVersion As Integer

    ''' <summary>
    ''' Parses one record, appends its insulation sets whose names are not yet present, then offers
    ''' the record's default to SetInsulationDataSetAsDefault. It can be called once per database
    ''' record, so sets accumulate across calls.
    ''' </summary>
    Public Sub AddInsulationModels(ByRef DataLine As String, ByRef SourceDBIndex As Integer)
        'Adds insulation model information for pipe type into PIPE_TYPE structure
        Dim StartField As Integer, Field As Integer, FieldPosition As Integer, InField As Integer, FieldCount As Integer, ErrorMessage As String, FrictionDataSetName As String
        Dim NumEnteredInsulationDataSet As Integer, DoneReadingAddedData As Boolean, AddedInsulationDataSetDefault As String, AddedInsulationDatabaseName As String
        Dim AddedNumInsulationDataSets As Integer, TempStr As String, DataSetIndex As Integer, DataStructureOriginFromAdd As Integer
        Dim AddedInsulationThickness As Single, AddedInsulationThicknessUnits As String

        ' The two fields read from field 3 onward each add 1 when non-empty, so the origin is 0, 1
        ' or 2. A record with both filled gets origin 2, which is the origin BuildData writes by
        ' default.
        DataStructureOriginFromAdd = 0
        Field = 1
        InField = sepTypeEnum.SepTypeComma
        FieldPosition = 0
        'Skip fields for Material geometry, mat. name, size name, pipe type name and ID data
        Field = GetFieldPosition(DataLine, InField, 3, FieldPosition, 1)
        'Get the default friction data set name for the pipe type for the versions ..XG and higher
        GetStringData(DataLine, Field, InField, TempStr, FieldPosition, True)
        'Increment DataStructureOrigin by 1 if the pipe type was added at some point
        If Len(TempStr) > 0 Then DataStructureOriginFromAdd += 1
        'Skip fields for Wall Thickness data
        GetStringData(DataLine, Field, InField, TempStr, FieldPosition, True)
        'Increment DataStructureOrigin by 1 if the pipe type was added at some point
        If Len(TempStr) > 0 Then DataStructureOriginFromAdd += 1
        'Get the values that indicate howmany insulation data sets there are...
        StartField = InsulationDataSetStartField(DataLine)
        ' InsulationDataSetStartField gives the field just past the friction block, and the reader
        ' is positioned there.
        Field = GetFieldPosition(DataLine, InField, StartField, FieldPosition, 1)
        ' The first field of the insulation block holds the insulation version that BuildData
        ' writes. It is read only to move past it.
        GetIntegerData(DataLine, Field, InField, FieldCount, FieldPosition)
        GetStringData(DataLine, Field, InField, AddedInsulationDataSetDefault, FieldPosition, True)
        ' The number of 4-field groups that follow: name, database, thickness and units.
        GetIntegerData(DataLine, Field, InField, AddedNumInsulationDataSets, FieldPosition)
        'Dimension array based on num insulation data sets read in
        NumEnteredInsulationDataSet = mvarNumInsulationDateSets + AddedNumInsulationDataSets
        ' If the record adds nothing and sets already exist, the arrays are left as they are.
        If AddedNumInsulationDataSets > 0 Then
            ' The arrays grow to hold every proposed set before duplicates are known; the trim
            ' below shrinks them back. Example: 2 existing and 3 added give an upper bound of 5.
            ReDim Preserve mvarInsulationDescription(NumEnteredInsulationDataSet)
            ReDim Preserve mvarInsulationDatabase(NumEnteredInsulationDataSet)
            ReDim Preserve mvarInsulationSourceDBIndex(NumEnteredInsulationDataSet)
            ReDim Preserve mvarInsulationDataStructureOrigin(NumEnteredInsulationDataSet)
            ReDim Preserve mvarInsulationThickness(NumEnteredInsulationDataSet)
            ReDim Preserve mvarInsulationThicknessUnits(NumEnteredInsulationDataSet)
            ReDim Preserve mvarInsulationThicknessFeet(NumEnteredInsulationDataSet)
            ' Each pass consumes exactly four fields, whether the set is kept or skipped, so the
            ' next name is read from the right place.
            For DataSetIndex = 1 To AddedNumInsulationDataSets
                GetStringData(DataLine, Field, InField, FrictionDataSetName, FieldPosition, True)
                ' The search covers existing sets and the ones added earlier from this same
                ' record, so a name repeated within one record is kept once.
                If SpecificInsulationDataSetExists(FrictionDataSetName) = False Then
                    'Populate fields for the added data set
                    mvarNumInsulationDateSets += 1
                    ' The count was already incremented, so the new set fills the next free
                    ' 1-based slot.
                    mvarInsulationDescription(mvarNumInsulationDateSets) = FrictionDataSetName
                    GetStringData(DataLine, Field, InField, mvarInsulationDatabase(mvarNumInsulationDateSets), FieldPosition, True)
                    GetSingleData(DataLine, Field, InField, mvarInsulationThickness(mvarNumInsulationDateSets), FieldPosition)
                    GetStringData(DataLine, Field, InField, mvarInsulationThicknessUnits(mvarNumInsulationDateSets), FieldPosition, True)
                    ' The source index and origin decide later whether BuildData writes this set
                    ' for a given database and structure.
                    mvarInsulationSourceDBIndex(mvarNumInsulationDateSets) = SourceDBIndex
                    mvarInsulationDataStructureOrigin(mvarNumInsulationDateSets) = DataStructureOriginFromAdd
                    ' Converts the thickness just read into feet, using the units read on the line
                    ' before.
                    SetInsulationThickness(mvarNumInsulationDateSets)
                Else
                    ' A duplicate's database, thickness and units are read only to advance past
                    ' them. The existing set keeps its own values.
                    GetStringData(DataLine, Field, InField, TempStr, FieldPosition, True)
                    GetSingleData(DataLine, Field, InField, AddedInsulationThickness, FieldPosition)
                    GetStringData(DataLine, Field, InField, TempStr, FieldPosition, True)
                End If
            Next DataSetIndex
            'Trim dimension to delete data sets that already existed
            ReDim Preserve mvarInsulationDescription(mvarNumInsulationDateSets)
            ' Shrinks the arrays to the sets actually kept. Example: 2 existing plus 3 proposed
            ' with one duplicate leave a count of 4, so upper bound 5 becomes 4.
            ReDim Preserve mvarInsulationDatabase(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationSourceDBIndex(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationDataStructureOrigin(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationThickness(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationThicknessUnits(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationThicknessFeet(mvarNumInsulationDateSets)
        ElseIf NumEnteredInsulationDataSet = 0 Then
            ' No existing sets and none added, so the arrays are cleared rather than left with
            ' only an unused element 0.
            mvarInsulationDescription = Nothing
            mvarInsulationDatabase = Nothing
            mvarInsulationSourceDBIndex = Nothing
            mvarInsulationDataStructureOrigin = Nothing
            mvarInsulationThickness = Nothing
            mvarInsulationThicknessUnits = Nothing
            mvarInsulationThicknessFeet = Nothing
        End If
        ' Runs even when nothing was added, so a record can still move the default to a set loaded
        ' earlier.
        SetInsulationDataSetAsDefault(AddedInsulationDataSetDefault, SourceDBIndex, DataStructureOriginFromAdd)
    End Sub
    ''' <summary>
    ''' Returns one comma-separated record, or "" when there is nothing to write. BuildDBIndex -1
    ''' means any database and OriginMST -1 means any origin. With the defaults, only sets of origin
    ''' 2 are written, from every database.
    ''' </summary>
    Public Function BuildData(Optional ByRef BuildDBIndex As Integer = -1, Optional ByRef OriginMST As Integer = 2) As String
        'Write string for the database to read which defines this object
        Dim SepChar As String, Data As String, StartingFieldStr As String
        Dim Index As Integer, NumFrictionDataSets As Integer, NumInsulationDataSets As Integer
        ' In EXE_Mode an error in any statement does not stop the build; execution continues with
        ' the next statement.
        If EXE_Mode Then On Error Resume Next

        'Don't write record if it was added in this version (post XG) and now blank
        NumFrictionDataSets = Me.NumFrictionDataSets(BuildDBIndex, OriginMST)
        ' Counted with the same filter the loops below use, so each count field matches the number
        ' of 4-field groups written after it.
        NumInsulationDataSets = Me.NumInsulationDataSets(BuildDBIndex, OriginMST)
        ' A record with no matching sets and no user-chosen default is dropped unless the branch
        ' below keeps it.
        If NumFrictionDataSets = 0 And NumInsulationDataSets = 0 And FrictionDataSetDefaultSetByUser = False And InsulationDataSetDefaultSetByUser = False Then
            ' A fresh object has ID -1 and IDUnits "None", so it is kept only after a real
            ' diameter or units are set and only when building its own database.
            If (ID > 0 Or IDUnits <> "None") And BuildDBIndex = MSTSourceDBIndex Then
                'Still write this data set
            Else
                BuildData = ""
                Exit Function
            End If
        End If

        ' The separator comes from the same comma setting that AddFrictionModels and
        ' AddInsulationModels parse with.
        SepChar = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)

        ' Fields 1 to 6 hold geometry, material name, size name, name, ID and ID units, in that
        ' order.
        Data = ToSTR(MaterialGeometry)
        Data = Data & SepChar & MaterialName
        Data = Data & SepChar & SizeName
        Data = Data & SepChar & Name
        Data = Data & SepChar & CDecimalWrite(ToSTR(ID))
        Data = Data & SepChar & IDUnits

        ' Fields 7 and 8 hold wall thickness and its units, as entered, not in feet.
        Data = Data & SepChar & CDecimalWrite(ToSTR(mvarWallThickness))
        Data = Data & SepChar & mvarWallThicknessUnits
        ' Readers jump to the field number stored in field 9 and read the friction default there,
        ' so it must equal where that default lands: 10 for a cylinder, 14 when the four
        ' non-cylinder fields are written.
        Data = Data & SepChar & CDecimalWrite(ToSTR(MSTFrictionDataField(MaterialGeometry)))
        ' Only the cylindrical case writes nothing here. Any other geometry value adds four
        ' fields.
        Select Case MaterialGeometry
            'Cylinder none of the other fields are required
            Case enumGeometry.CIRC
            Case Else
                Data = Data & SepChar & CDecimalWrite(ToSTR(NonCylinder1))
                Data = Data & SepChar & NonCylinder1Units
                Data = Data & SepChar & CDecimalWrite(ToSTR(NonCylinder2))
                Data = Data & SepChar & NonCylinder2Units
        End Select

        'Write friction data set info
        Data = Data & SepChar & CDecimalWrite(FrictionDataSetDefault)
        ' The friction block is the default, the count, then four fields per set: name, model,
        ' value and units.
        Data = Data & SepChar & CDecimalWrite(ToSTR(NumFrictionDataSets))
        ' Loops over every stored set but writes only those that pass the same filter used for the
        ' count.
        For Index = 1 To mvarNumFrictionDataSets
            If (mvarFrictionSourceDBIndex(Index) = BuildDBIndex Or BuildDBIndex = -1) And _
                (mvarFrictionDataStructureOrigin(Index) = OriginMST Or OriginMST = -1) Then
                Data = Data & SepChar & mvarFrictionDescription(Index)
                Data = Data & SepChar & CDecimalWrite(ToSTR(mvarFrictionModel(Index)))
                Data = Data & SepChar & CDecimalWrite(ToSTR(mvarFrictionValue(Index)))
                Data = Data & SepChar & mvarFrictionValueUnits(Index)
            End If
        Next Index

        'Write insulation information
        Data = Data & SepChar & CDecimalWrite(ToSTR(mvarInsulationVersion))
        ' The insulation block follows the friction block directly: version, default and count.
        ' InsulationDataSetStartField relies on that order to find it.
        Data = Data & SepChar & CDecimalWrite(InsulationDataSetDefault)
        Data = Data & SepChar & CDecimalWrite(ToSTR(NumInsulationDataSets))
        ' Each written insulation set adds name, database, thickness and units. Its thickness in
        ' feet is not stored in the record.
        For Index = 1 To mvarNumInsulationDateSets
            If (mvarInsulationSourceDBIndex(Index) = BuildDBIndex Or BuildDBIndex = -1) And _
                (mvarInsulationDataStructureOrigin(Index) = OriginMST Or OriginMST = -1) Then
                Data = Data & SepChar & mvarInsulationDescription(Index)
                Data = Data & SepChar & mvarInsulationDatabase(Index)
                Data = Data & SepChar & CDecimalWrite(ToSTR(mvarInsulationThickness(Index)))
                Data = Data & SepChar & mvarInsulationThicknessUnits(Index)
            End If
        Next Index
        ' No trailing separator is added, since each field is preceded by its separator.
        BuildData = Data
    End Function

    ''' <summary>
    ''' Holds a set name, not an index, and the setter does not check that the name exists.
    ''' </summary>
    Public Property FrictionDataSetDefault() As String
        Get
            FrictionDataSetDefault = mvarFrictionDataSetDefault
        End Get

        Set(ByVal newValue As String)
            mvarFrictionDataSetDefault = newValue
            ' Every assignment, including those from ModifyFrictionDataSet and
            ' SetFrictionDataSetAsDefault, clears the user flag. Code that records a user's choice
            ' must set the flag after assigning.
            FrictionDataSetDefaultSetByUser = False
        End Set
    End Property
    ''' <summary>
    ''' The Default property, so obj(i) returns the database name of insulation set i. There is no
    ''' bounds check, so an index past the count throws.
    ''' </summary>
    Default Public ReadOnly Property InsulationDatabase(ByVal Index As Integer) As String
        Get

            InsulationDatabase = mvarInsulationDatabase(Index)
        End Get
    End Property

    ''' <summary>
    ''' Name of insulation set i, counted from 1; "" outside the sets.
    ''' </summary>
    Public ReadOnly Property InsulationName(ByVal Index As Integer) As String
        Get
            ' Returns "" when the arrays are Nothing, which is the state after the last set is
            ' removed, and also for an index outside the array bounds.
            InsulationName = ""
            If Not mvarInsulationDescription Is Nothing Then
                If Index >= 0 And Index <= UBound(mvarInsulationDescription) Then InsulationName = mvarInsulationDescription(Index)
            End If
        End Get
    End Property
    Public Property InsulationDataSetDefault() As String
        Get
            InsulationDataSetDefault = mvarInsulationDataSetDefault
        End Get
        Set(ByVal newValue As String)
            mvarInsulationDataSetDefault = newValue
            ' Like the friction default, assignment clears InsulationDataSetDefaultSetByUser.
            InsulationDataSetDefaultSetByUser = False
        End Set
    End Property
    ''' <summary>
    ''' Produces the same "name (database)" text as InsulationComboString entries. Example: default
    ''' "Foam" in database "Main" gives "Foam (Main)". It returns the bare name when no set carries
    ''' that name.
    ''' </summary>
    Public ReadOnly Property InsulationDataSetAndDatabaseDefault() As String
        Get
            Dim Indexer As Integer
            Indexer = InsulationDataSetIndex(mvarInsulationDataSetDefault)
            If Indexer > 0 Then
                ' The index comes from a name-only match, so with two sets of the same name the
                ' first one's database is shown.
                InsulationDataSetAndDatabaseDefault = mvarInsulationDataSetDefault & " (" & mvarInsulationDatabase(Indexer) & ")"
            Else
                InsulationDataSetAndDatabaseDefault = mvarInsulationDataSetDefault
            End If
        End Get
    End Property
    ''' <summary>
    ''' These read-only accessors expect a 1-based index up to the matching count. There is no range
    ''' check, and when the arrays are Nothing any index throws.
    ''' </summary>
    Public ReadOnly Property InsulationThicknessUnits(ByVal Index As Integer) As String
        Get
            InsulationThicknessUnits = mvarInsulationThicknessUnits(Index)
        End Get
    End Property
    Public ReadOnly Property InsulationDataStructureOrigin(ByVal Index As Integer) As Integer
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
        Get
            InsulationSourceDBIndex = mvarInsulationSourceDBIndex(Index)
        End Get
    End Property
    Public ReadOnly Property InsulationThickness(ByVal Index As Integer) As Single
        Get
            InsulationThickness = mvarInsulationThickness(Index)
        End Get
    End Property
    ''' <summary>
    ''' Without arguments, returns the stored count. Otherwise it counts the sets whose source index
    ''' and origin match, with -1 as a wildcard for either.
    ''' </summary>
    Public ReadOnly Property NumInsulationDataSets(Optional ByVal BuildDBIndex As Integer = -1, Optional ByVal Origin As Integer = -1) As Integer
        Get
            Dim Index As Integer, NumWritten As Integer
            'Optionally provide the build DB index to only write out the data sets defined in the DB being built
            If BuildDBIndex < 0 And Origin = -1 Then
                NumInsulationDataSets = mvarNumInsulationDateSets
            Else
                NumWritten = 0
                For Index = 1 To mvarNumInsulationDateSets
                    ' Example: sets from databases 2, 3 and 2 with origins 2, 2 and 0 give a count
                    ' of 1 for (2, 2) and 2 for (-1, 2).
                    If (mvarInsulationSourceDBIndex(Index) = BuildDBIndex Or BuildDBIndex = -1) And (Origin = mvarInsulationDataStructureOrigin(Index) Or Origin = -1) Then NumWritten += 1
                Next Index
                NumInsulationDataSets = NumWritten
            End If
        End Get
    End Property

    'Allow access to the stored database values
    Public ReadOnly Property FrictionDescription(ByVal Index As Integer) As String
        Get
            ' Friction accessors index directly into the arrays, so the index must lie between 1
            ' and NumFrictionDataSets().
            FrictionDescription = mvarFrictionDescription(Index)
        End Get
    End Property
    Public ReadOnly Property FrictionModel(ByVal Index As Integer) As Integer
        Get
            FrictionModel = mvarFrictionModel(Index)
        End Get
    End Property
    Public ReadOnly Property FrictionSourceDBIndex(ByVal Index As Integer) As Integer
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
    Public ReadOnly Property FrictionDataStructureOrigin(ByVal Index As Integer) As Integer
        Get
            FrictionDataStructureOrigin = mvarFrictionDataStructureOrigin(Index)
        End Get
    End Property
    ''' <summary>
    ''' Same counting as NumInsulationDataSets, over the friction arrays. BuildData and
    ''' IsDuplicateFrictionName both use it.
    ''' </summary>
    Public ReadOnly Property NumFrictionDataSets( _
            Optional ByVal CheckDBIndex As Integer = -1, _
            Optional ByVal Origin As Integer = -1) As Integer
        'Optional databse index added 6/24/09
        'Origin:  0 = oldes dBase structure (original MST), PCAd = 1 st databse addition, etc.
        Get
            Dim Index As Integer, NumWritten As Integer
            'Optionally provide the build DB index to only write out the data sets defined in the DB being built
            If CheckDBIndex < 0 And Origin = -1 Then
                NumFrictionDataSets = mvarNumFrictionDataSets
            Else
                NumWritten = 0
                For Index = 1 To mvarNumFrictionDataSets
                    If (mvarFrictionSourceDBIndex(Index) = CheckDBIndex Or CheckDBIndex = -1) And (Origin = mvarFrictionDataStructureOrigin(Index) Or Origin = -1) Then NumWritten += 1
                Next Index
                NumFrictionDataSets = NumWritten
            End If
        End Get
    End Property
    ''' <summary>
    ''' A value of 0 can mean either a zero thickness or units that UnitsExist did not recognise.
    ''' </summary>
    Public ReadOnly Property InsulationThicknessFeet(ByVal Index As Integer) As Single
        Get
            InsulationThicknessFeet = mvarInsulationThicknessFeet(Index)
        End Get
    End Property

    ''' <summary>
    ''' Stores the value as entered and refreshes the cached feet value.
    ''' </summary>
    Public Property WallThickness() As Single
        Get
            WallThickness = mvarWallThickness
        End Get
        Set(ByVal newValue As Single)
            mvarWallThickness = newValue
            ' Feet equals thickness times the Convert_To_Feet factor for the current units.
            ' Unknown units give 0 rather than a wrong scale.
            If UnitsExist(mvarWallThicknessUnits) Then
                mvarWallThicknessFeet = mvarWallThickness * Convert_To_Feet(mvarWallThicknessUnits)
            Else
                mvarWallThicknessFeet = 0
            End If
        End Set
    End Property
    ''' <summary>
    ''' A derived value only; it changes only through the two setters.
    ''' </summary>
    Public ReadOnly Property WallThicknessFeet() As Single
        Get
            WallThicknessFeet = mvarWallThicknessFeet
        End Get
    End Property
    Public Property WallThicknessUnits() As String
        Get
            WallThicknessUnits = mvarWallThicknessUnits
        End Get
        Set(ByVal newValue As String)
            mvarWallThicknessUnits = newValue
            ' Recomputes feet with the thickness already stored, so setting units after the value
            ' gives the same result as the reverse order.
            If UnitsExist(mvarWallThicknessUnits) Then
                mvarWallThicknessFeet = mvarWallThickness * Convert_To_Feet(mvarWallThicknessUnits)
            Else
                mvarWallThicknessFeet = 0
            End If
        End Set
    End Property
    ''' <summary>
    ''' Linear search that returns the 1-based index of the first matching set, or 0 when none
    ''' matches; callers test for 0. A negative SourceDBIndex searches every database.
    ''' WithDatabaseName compares against "name (database)" instead of the bare name.
    ''' </summary>
    Public Function InsulationDataSetIndex(ByRef InsulationDataSet As String, Optional ByRef SourceDBIndex As Integer = -1, Optional ByRef WithDatabaseName As Boolean = False) As Integer
        'Originally, returned "InsulationDataSetAndDatabseIndex", the same except that the parameter must also match DBase name
        'Return 0 if no match found
        Dim Index As Integer, ReturnVal As Integer, TempStr As String
        ReturnVal = 0
        TempStr = ""
        ' The first match wins, so with duplicate names in different databases the lower index is
        ' found unless SourceDBIndex narrows the search.
        For Index = 1 To mvarNumInsulationDateSets
            If mvarInsulationSourceDBIndex(Index) = SourceDBIndex Or SourceDBIndex < 0 Then
                ' TempStr stays "" unless database names are requested, so the comparison below
                ' then uses the bare description.
                If WithDatabaseName Then TempStr = InsulationDatabaseNameAppend(Index)
                ' Example: description "Foam" in database "Main" matches "Foam (Main)" only with
                ' WithDatabaseName set, and matches "Foam" only without it.
                If mvarInsulationDescription(Index) & TempStr = InsulationDataSet Then
                    ReturnVal = Index
                    Exit For
                End If
            End If
        Next
        Return ReturnVal
    End Function
    ''' <summary>
    ''' Matches the "name (database)" form that InsulationComboString produces, filtered by source
    ''' index like InsulationDataSetIndex. It returns 0 when nothing matches.
    ''' </summary>
    Private Function InsulationDataSetAndDatabaseIndex( _
            ByRef InsulationDataSet As String, _
            Optional ByRef SourceDBIndex As Integer = -1 _
            ) As Integer
        'Return 0 if no match found
        Dim Index As Integer, ReturnVal As Integer

        ReturnVal = 0

        For Index = 1 To mvarNumInsulationDateSets
            If mvarInsulationSourceDBIndex(Index) = SourceDBIndex Or SourceDBIndex < 0 Then
                ' The text is built here rather than through InsulationDatabaseNameAppend, so the
                ' format must be kept identical in both places.
                If mvarInsulationDescription(Index) & " (" & mvarInsulationDatabase(Index) & ")" = InsulationDataSet Then
                    ReturnVal = Index
                    Exit For
                End If
            End If
        Next

        Return ReturnVal
    End Function
    ''' <summary>
    ''' Returns the field number where the insulation block starts, which is just past the last
    ''' friction set. It reads the friction block's position and count from the record rather than
    ''' from stored state.
    ''' </summary>
    Private Function InsulationDataSetStartField(ByRef DataLine As String) As Integer
        'Get the start field for the insulation data...
        'Dimension NumInsulationDataSet array based on num insulation data sets read in 
        Dim Field As Integer, FieldPosition As Integer, InField As Integer, NumInsulationDataSets As Integer
        Dim InsulationModelField As Integer, AddedInsulationDataSetDefault As String, InsulationModelDescriptionLength As Integer
        Dim TempStartField As Integer
        Field = 1
        InField = sepTypeEnum.SepTypeComma
        FieldPosition = 0

        ' Field 9 holds the field number of the friction block, as BuildData writes it.
        Field = GetFieldPosition(DataLine, InField, 9, FieldPosition, 1)
        GetIntegerData(DataLine, Field, InField, InsulationModelField, FieldPosition)
        ' Jumps to the friction block to read its default and its set count.
        Field = GetFieldPosition(DataLine, InField, InsulationModelField, FieldPosition, 1)
        GetStringData(DataLine, Field, InField, AddedInsulationDataSetDefault, FieldPosition, True)
        GetIntegerData(DataLine, Field, InField, NumInsulationDataSets, FieldPosition)
        'Calculate starting field for any other data that may take place
        TempStartField = InsulationModelField
        ' The friction block is 2 header fields plus 4 per set. Example: field 9 holds 10 and
        ' there are 3 sets, so 10 + 2 + 12 = 24, the insulation version field.
        TempStartField = TempStartField + 2 + NumInsulationDataSets * 4

        InsulationDataSetStartField = TempStartField
    End Function
    ''' <summary>
    ''' Compares against every stored friction set regardless of source database, returning True at
    ''' the first equal name.
    ''' </summary>
    Public Function IsDuplicateFrictionName(ByRef NewFrictionName As String) As Boolean
        Dim Index As Integer
        IsDuplicateFrictionName = False

        ' NumFrictionDataSets() with no arguments is the full count, so all sets are checked.
        For Index = 1 To NumFrictionDataSets()
            If NewFrictionName = FrictionDescription(Index) Then
                IsDuplicateFrictionName = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Checks the name against all insulation sets of all databases, without the database suffix.
    ''' </summary>
    Public Function IsDuplicateInsulationName(ByRef NewInsulationName As String) As Boolean
        Dim Index As Integer
        IsDuplicateInsulationName = False

        For Index = 1 To NumInsulationDataSets()
            If NewInsulationName = InsulationDescription(Index) Then
                IsDuplicateInsulationName = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Renames and updates one insulation set found by its old name. It returns False, changing
    ''' nothing, when the old name is absent or the new name is taken by another set. The source
    ''' index and origin are kept.
    ''' </summary>
    Public Function ModifyInsulationDataSet(ByRef OldDataSetName As String, ByRef NewDataSetName As String, _
            ByRef LocalInsulationThickness As Single, ByRef LocalInsulationThicknessUnits As String, _
            ByRef LocalInsulationDatabase As String _
            ) As Boolean
        Dim DataSetIndex As Integer
        ' Searches every database, so the first set with the old name is the one modified.
        DataSetIndex = InsulationDataSetIndex(OldDataSetName)
        If DataSetIndex = 0 Then
            Return False
        Else
            ' Keeping the same name skips the duplicate check, which would otherwise find the set
            ' itself and reject the edit.
            If OldDataSetName = NewDataSetName Then
            ElseIf IsDuplicateInsulationName(NewDataSetName) Then
                Return False
            End If
            ModifyInsulationDataSet = True
            mvarInsulationDescription(DataSetIndex) = NewDataSetName
            ' Keeps the default pointing at the renamed set. Assigning through the property also
            ' clears InsulationDataSetDefaultSetByUser.
            If InsulationDataSetDefault = OldDataSetName Then InsulationDataSetDefault = NewDataSetName
            mvarInsulationThickness(DataSetIndex) = LocalInsulationThickness
            mvarInsulationThicknessUnits(DataSetIndex) = LocalInsulationThicknessUnits
            ' Feet is recomputed after both thickness and units are stored, because it reads both.
            SetInsulationThickness(DataSetIndex)
            mvarInsulationDatabase(DataSetIndex) = LocalInsulationDatabase
        End If
    End Function
    ''' <summary>
    ''' Deletes the first set with the given name, limited to one database when SourceDBIndex is not
    ''' -1. It returns True only if a set was removed. InsulationDataSetDefault is left unchanged.
    ''' </summary>
    Public Function RemoveInsulationDataSet(ByRef DataSetDescription As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean
        Dim Index As Integer, Index2 As Integer
        RemoveInsulationDataSet = False

        ' With SourceDBIndex given, only a set from that database can be found, so a same-named
        ' set elsewhere is untouched.
        Index = InsulationDataSetIndex(DataSetDescription, SourceDBIndex)
        If Index = 0 Then
            Exit Function
        ElseIf SourceDBIndex <> -1 AndAlso mvarInsulationSourceDBIndex(Index) <> SourceDBIndex Then
            Exit Function
        End If
        ' Shifts every later set down one slot across all seven arrays. Example: removing set 2 of
        ' 4 moves sets 3 and 4 into slots 2 and 3.
        For Index2 = Index To mvarNumInsulationDateSets - 1
            mvarInsulationDescription(Index2) = mvarInsulationDescription(Index2 + 1)
            mvarInsulationDatabase(Index2) = mvarInsulationDatabase(Index2 + 1)
            mvarInsulationSourceDBIndex(Index2) = mvarInsulationSourceDBIndex(Index2 + 1)
            mvarInsulationDataStructureOrigin(Index2) = mvarInsulationDataStructureOrigin(Index2 + 1)
            mvarInsulationThickness(Index2) = mvarInsulationThickness(Index2 + 1)
            mvarInsulationThicknessUnits(Index2) = mvarInsulationThicknessUnits(Index2 + 1)
            mvarInsulationThicknessFeet(Index2) = mvarInsulationThicknessFeet(Index2 + 1)
        Next Index2
        ' The count drops before the resize, and the resize uses it as the new upper bound.
        mvarNumInsulationDateSets -= 1
        ' ReDim Preserve keeps elements 1 to count, so the duplicate copy of the old last set is
        ' dropped.
        If mvarNumInsulationDateSets > 0 Then
            ReDim Preserve mvarInsulationDescription(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationDatabase(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationSourceDBIndex(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationDataStructureOrigin(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationThickness(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationThicknessUnits(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationThicknessFeet(mvarNumInsulationDateSets)
        Else
            ' No sets remain, so the arrays become Nothing, the same empty state that
            ' AddInsulationModels produces.
            mvarInsulationDescription = Nothing
            mvarInsulationDatabase = Nothing
            mvarInsulationSourceDBIndex = Nothing
            mvarInsulationDataStructureOrigin = Nothing
            mvarInsulationThickness = Nothing
            mvarInsulationThicknessUnits = Nothing
            mvarInsulationThicknessFeet = Nothing
        End If
        RemoveInsulationDataSet = True
    End Function

    ' Database sources that outrank the others when a default data set is picked: the
    ' program's own database.
    Private Enum DatabaseSource
        ''' <summary>
        ''' Used by both default pickers. A set from a database of this source type takes the
        ''' default from sets of any other type.
        ''' </summary>
        EVMTMST = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
    End Enum

    ''' <summary>
    ''' Chooses whether ProposedDataSetDefault replaces the current insulation default. When neither
    ''' name is usable it falls back to the first set. The choice ranks the DBSourceType of each
    ''' set's source database.
    ''' </summary>
    Private Sub SetInsulationDataSetAsDefault(ByRef ProposedDataSetDefault As String, Optional ByRef SourceDBIndex As Integer = 2, Optional ByRef DataStructureOrigin As Integer = 0)
        Dim Precedence As Integer, ProposedPrecedence As Integer, CurrentInsulationDataSetIndex As Integer, ProposedInsulationDataSetIndex As Integer, Origin As Integer
        ' Neither name is known, so the first stored set becomes the default if any exist.
        ' Example: after the first record with no default, set 1 is chosen.
        If Len(mvarInsulationDataSetDefault) = 0 And Len(ProposedDataSetDefault) = 0 Then
            If mvarNumInsulationDateSets > 0 Then InsulationDataSetDefault = mvarInsulationDescription(1)
        ElseIf Len(mvarInsulationDataSetDefault) = 0 And Len(ProposedDataSetDefault) > 0 Then
            ' A proposed name that no set carries is ignored, and the first set is used instead.
            If SpecificInsulationDataSetExists(ProposedDataSetDefault) Then
                InsulationDataSetDefault = ProposedDataSetDefault
            Else
                If mvarNumInsulationDateSets > 0 Then InsulationDataSetDefault = mvarInsulationDescription(1)
            End If
        ElseIf Len(mvarInsulationDataSetDefault) > 0 And Len(ProposedDataSetDefault) = 0 Then
        ElseIf SpecificInsulationDataSetExists(ProposedDataSetDefault) Then
            ' Both names are non-empty and the proposed set exists. Each name is mapped to its set
            ' index, and the set's source database is looked up to get its source type.
            CurrentInsulationDataSetIndex = InsulationDataSetIndex(mvarInsulationDataSetDefault)
            Precedence = DatabaseObj(mvarInsulationSourceDBIndex(CurrentInsulationDataSetIndex)).DBSourceType
            ProposedInsulationDataSetIndex = InsulationDataSetIndex(ProposedDataSetDefault)
            ProposedPrecedence = DatabaseObj(mvarInsulationSourceDBIndex(ProposedInsulationDataSetIndex)).DBSourceType
            ' The current default names no stored set, so the proposed one replaces it outright.
            If CurrentInsulationDataSetIndex = 0 Then
                InsulationDataSetDefault = ProposedDataSetDefault
                Exit Sub
            ElseIf ProposedPrecedence = Precedence Then
                'Don't check dB order for non-customer dB's
            ElseIf ProposedPrecedence = DatabaseSource.EVMTMST Then
                ' A proposal from an internal-type database wins unless the current default is
                ' from the same type, which the previous branch keeps.
                InsulationDataSetDefault = ProposedDataSetDefault
            ElseIf Precedence = DatabaseSource.EVMTMST Then
                ' The current default comes from the internal database and the proposal does not,
                ' so it is kept.
                Exit Sub
            ElseIf ProposedPrecedence >= 3 Then
                'custom databases (typically PCAd databases)
                If mvarInsulationSourceDBIndex(ProposedInsulationDataSetIndex) > mvarInsulationSourceDBIndex(CurrentInsulationDataSetIndex) Then
                    ' Between databases of source type 3 or higher, the set from the higher
                    ' database index wins. Example: index 5 replaces a default from index 4, but
                    ' not the reverse.
                    InsulationDataSetDefault = ProposedDataSetDefault
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' True when InsulationDataSetIndex finds the name, in any database unless SourceDBIndex
    ''' narrows it.
    ''' </summary>
    Private Function SpecificInsulationDataSetExists(ByRef InsulationDataSet As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean
        If InsulationDataSetIndex(InsulationDataSet, SourceDBIndex) = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Builds the " (database)" suffix used by the combo string and by name-with-database lookups.
    ''' Example: database "Main" gives " (Main)".
    ''' </summary>
    Public Function InsulationDatabaseNameAppend(ByRef Index As Integer)
        Return (" (" & mvarInsulationDatabase(Index) & ")")
    End Function
    ''' <summary>
    ''' Parses one record's friction block, appends sets with new names and offers the record's
    ''' default to SetFrictionDataSetAsDefault. Its structure mirrors AddInsulationModels, but
    ''' friction sets carry a model number instead of a database and have no feet conversion.
    ''' </summary>
    Public Sub AddFrictionModels(ByRef DataLine As String, ByRef SourceDBIndex As Integer)
        'Adds friction model information for pipe type into PIPE_TYPE structure
        Dim StartField As Integer, Field As Integer, FieldPosition As Integer, InField As Integer, FieldCount As Integer, ErrorMessage As String, FrictionDataSetName As String
        Dim NumEnteredFrictionDataSet As Integer, DoneReadingAddedData As Boolean, AddedFrictionDataSetDefault As String, AddedFrictionModel As Integer, FrictionModelField As Integer
        Dim AddedNumFrictionDataSets As Integer, TempStr As String, DataSetIndex As Integer, DataStructureOriginFromAdd As Integer
        Dim AddedFrictionValue As Single, AddedFrictionValueUnits As String

        ' Computed from the two fields read from field 3 onward, exactly as in
        ' AddInsulationModels, so both lists of one record share the same origin.
        DataStructureOriginFromAdd = 0
        Field = 1
        InField = sepTypeEnum.SepTypeComma
        FieldPosition = 0
        'Skip fields for Matieral geometry, mat. name, size name, pipe type name and ID data
        Field = GetFieldPosition(DataLine, InField, 3, FieldPosition, 1)
        'Get the default friction data set name for the pipe type for the versions ..XG and higher
        GetStringData(DataLine, Field, InField, TempStr, FieldPosition, True)
        'Increment DataStructureOrigin by 1 if the pipe type was added at some point
        If Len(TempStr) > 0 Then DataStructureOriginFromAdd += 1
        'Skip fields for Wall Thickness data
        GetStringData(DataLine, Field, InField, TempStr, FieldPosition, True)
        'Increment DataStructureOrigin by 1 if the pipe type was added at some point
        If Len(TempStr) > 0 Then DataStructureOriginFromAdd += 1
        'Get the values that indicate howmany friction data sets there are...
        Field = GetFieldPosition(DataLine, InField, 9, FieldPosition, 1)
        ' Field 9 gives the field number of the friction block.
        GetIntegerData(DataLine, Field, InField, FrictionModelField, FieldPosition)
        ' The friction block begins with the default name and then the set count.
        Field = GetFieldPosition(DataLine, InField, FrictionModelField, FieldPosition, 1)
        GetStringData(DataLine, Field, InField, AddedFrictionDataSetDefault, FieldPosition, True)
        ' The number of 4-field groups that follow: name, model, value and units.
        GetIntegerData(DataLine, Field, InField, AddedNumFrictionDataSets, FieldPosition)
        'Dimension array based on num friction data sets read in
        NumEnteredFrictionDataSet = mvarNumFrictionDataSets + AddedNumFrictionDataSets
        ' The arrays grow to existing plus added, are filled only with new names, and are trimmed
        ' afterwards.
        If AddedNumFrictionDataSets > 0 Then
            ReDim Preserve mvarFrictionDescription(NumEnteredFrictionDataSet)
            ReDim Preserve mvarFrictionModel(NumEnteredFrictionDataSet)
            ReDim Preserve mvarFrictionSourceDBIndex(NumEnteredFrictionDataSet)
            ReDim Preserve mvarFrictionDataStructureOrigin(NumEnteredFrictionDataSet)
            ReDim Preserve mvarFrictionValue(NumEnteredFrictionDataSet)
            ReDim Preserve mvarFrictionValueUnits(NumEnteredFrictionDataSet)
            For DataSetIndex = 1 To AddedNumFrictionDataSets
                GetStringData(DataLine, Field, InField, FrictionDataSetName, FieldPosition, True)
                ' Names already stored, or repeated earlier in this record, are skipped, and the
                ' first occurrence keeps its values.
                If SpecificFrictionDataSetExists(FrictionDataSetName) = False Then
                    'Populate fields for the added data set
                    mvarNumFrictionDataSets += 1
                    mvarFrictionDescription(mvarNumFrictionDataSets) = FrictionDataSetName
                    ' The model is read as an integer and the value as a single, in that order,
                    ' matching what BuildData writes.
                    GetIntegerData(DataLine, Field, InField, mvarFrictionModel(mvarNumFrictionDataSets), FieldPosition)
                    GetSingleData(DataLine, Field, InField, mvarFrictionValue(mvarNumFrictionDataSets), FieldPosition)
                    GetStringData(DataLine, Field, InField, mvarFrictionValueUnits(mvarNumFrictionDataSets), FieldPosition, True)
                    ' These tags are what BuildData and NumFrictionDataSets filter on.
                    mvarFrictionSourceDBIndex(mvarNumFrictionDataSets) = SourceDBIndex
                    mvarFrictionDataStructureOrigin(mvarNumFrictionDataSets) = DataStructureOriginFromAdd
                Else
                    ' A skipped set's three remaining fields are read into throwaway variables
                    ' only to keep the field position aligned.
                    GetIntegerData(DataLine, Field, InField, AddedFrictionModel, FieldPosition)
                    GetSingleData(DataLine, Field, InField, AddedFrictionValue, FieldPosition)
                    GetStringData(DataLine, Field, InField, TempStr, FieldPosition, True)
                End If
            Next DataSetIndex
            'Trim dimension to delete data sets that already existed
            ReDim Preserve mvarFrictionDescription(mvarNumFrictionDataSets)
            ' Trims the arrays to the sets actually kept. Example: 1 existing plus 2 proposed, one
            ' of them a duplicate, gives 2.
            ReDim Preserve mvarFrictionModel(mvarNumFrictionDataSets)
            ReDim Preserve mvarFrictionSourceDBIndex(mvarNumFrictionDataSets)
            ReDim Preserve mvarFrictionDataStructureOrigin(mvarNumFrictionDataSets)
            ReDim Preserve mvarFrictionValue(mvarNumFrictionDataSets)
            ReDim Preserve mvarFrictionValueUnits(mvarNumFrictionDataSets)
        ElseIf NumEnteredFrictionDataSet = 0 Then
            ' Nothing existed and nothing was added, so the arrays are cleared.
            mvarFrictionDescription = Nothing
            mvarFrictionModel = Nothing
            mvarFrictionSourceDBIndex = Nothing
            mvarFrictionDataStructureOrigin = Nothing
            mvarFrictionValue = Nothing
            mvarFrictionValueUnits = Nothing
        End If
        ' The record's default is offered along with this record's database index and origin,
        ' which decide precedence.
        SetFrictionDataSetAsDefault(AddedFrictionDataSetDefault, SourceDBIndex, DataStructureOriginFromAdd)
    End Sub
    ''' <summary>
    ''' Sets the empty state: no sets, no defaults, ID -1 with units "None" and insulation version
    ''' 1.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        mvarNumFrictionDataSets = 0
        mvarNumInsulationDateSets = 0
        mvarFrictionDataSetDefault = ""
        mvarInsulationDataSetDefault = ""
        ' Assigned through the property, so the setter runs and the wall thickness in feet becomes
        ' 0 for "None" unless UnitsExist accepts it.
        WallThicknessUnits = "None"
        IDUnits = "None"
        ' Together with IDUnits "None", this makes BuildData drop a record that never received an
        ' ID and has no data sets.
        ID = -1
        FrictionDataSetDefaultSetByUser = False
        InsulationDataSetDefaultSetByUser = False
        MSTSourceDBIndex = -1
        ' Written as the first field of each insulation block.
        mvarInsulationVersion = 1
    End Sub
    ''' <summary>
    ''' All initial state comes from Class_Initialize_Renamed.
    ''' </summary>
    Public Sub New()
        Class_Initialize_Renamed()
    End Sub
    ''' <summary>
    ''' Works like SetInsulationDataSetAsDefault but also records the chosen default's origin as
    ''' text. When both sets come from databases of equal source type, the higher origin wins.
    ''' </summary>
    Private Sub SetFrictionDataSetAsDefault(ByRef ProposedDataSetDefault As String, Optional ByRef SourceDBIndex As Integer = 2, Optional ByRef DataStructureOrigin As Integer = 2)
        Dim Precedence As Integer, ProposedPrecedence As Integer, CurrentFrictionDataSetIndex As Integer, ProposedFrictionDataSetIndex As Integer
        ' Neither name is known, so the first set becomes the default and its own origin is
        ' recorded.
        If Len(mvarFrictionDataSetDefault) = 0 And Len(ProposedDataSetDefault) = 0 Then
            If mvarNumFrictionDataSets > 0 Then
                FrictionDataSetDefault = mvarFrictionDescription(1)
                ' The origin is stored as text, and CInt reads it back in the equal-precedence
                ' branch.
                FrictionDataSetDefaultDataStructureOrigin = ToSTR(mvarFrictionDataStructureOrigin(1))
            End If
        ElseIf Len(mvarFrictionDataSetDefault) = 0 And Len(ProposedDataSetDefault) > 0 Then
            If SpecificFrictionDataSetExists(ProposedDataSetDefault) Then
                FrictionDataSetDefault = ProposedDataSetDefault
                ' The recorded origin is the one passed in, the origin of the record that proposed
                ' this default.
                FrictionDataSetDefaultDataStructureOrigin = ToSTR(DataStructureOrigin)
            Else
                If mvarNumFrictionDataSets > 0 Then
                    FrictionDataSetDefault = mvarFrictionDescription(1)
                    FrictionDataSetDefaultDataStructureOrigin = ToSTR(mvarFrictionDataStructureOrigin(1))
                End If
            End If
        ElseIf Len(mvarFrictionDataSetDefault) > 0 And Len(ProposedDataSetDefault) = 0 Then
        ElseIf SpecificFrictionDataSetExists(ProposedDataSetDefault) Then
            ' Both names are non-empty and the proposed set exists. Each name is mapped to its
            ' index and source type.
            CurrentFrictionDataSetIndex = FrictionDataSetIndex(mvarFrictionDataSetDefault)
            Precedence = DatabaseObj(mvarFrictionSourceDBIndex(CurrentFrictionDataSetIndex)).DBSourceType
            ProposedFrictionDataSetIndex = FrictionDataSetIndex(ProposedDataSetDefault)
            ProposedPrecedence = DatabaseObj(mvarFrictionSourceDBIndex(ProposedFrictionDataSetIndex)).DBSourceType
            If CurrentFrictionDataSetIndex = 0 Then
                FrictionDataSetDefault = ProposedDataSetDefault
                FrictionDataSetDefaultDataStructureOrigin = ToSTR(DataStructureOrigin)
            ElseIf ProposedPrecedence = Precedence Then
                ' Equal source types are decided by origin. Example: stored "1" and proposed
                ' origin 2 switch the default. Equal origins keep the current one.
                If DataStructureOrigin > CInt(FrictionDataSetDefaultDataStructureOrigin) Then
                    FrictionDataSetDefault = ProposedDataSetDefault
                    FrictionDataSetDefaultDataStructureOrigin = ToSTR(DataStructureOrigin)
                End If
            ElseIf ProposedPrecedence = DatabaseSource.EVMTMST Then
                ' A proposal from an internal-type database wins over a current default of any
                ' other type.
                FrictionDataSetDefault = ProposedDataSetDefault
                FrictionDataSetDefaultDataStructureOrigin = ToSTR(DataStructureOrigin)
            ElseIf Precedence = DatabaseSource.EVMTMST Then
                ' An internal-type current default is kept against any proposal from another
                ' source type.
                Exit Sub
            ElseIf ProposedPrecedence >= 3 Then
                'custom databases (typically PCAd databases)
                If mvarFrictionSourceDBIndex(ProposedFrictionDataSetIndex) > mvarFrictionSourceDBIndex(CurrentFrictionDataSetIndex) Then
                    ' Among databases of source type 3 or higher, the set from the higher database
                    ' index becomes the default.
                    FrictionDataSetDefault = ProposedDataSetDefault
                    FrictionDataSetDefaultDataStructureOrigin = ToSTR(DataStructureOrigin)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' True when FrictionDataSetIndex finds the name, in any database by default.
    ''' </summary>
    Private Function SpecificFrictionDataSetExists(ByRef FrictionDataSet As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean
        If FrictionDataSetIndex(FrictionDataSet, SourceDBIndex) = 0 Then
            SpecificFrictionDataSetExists = False
        Else
            SpecificFrictionDataSetExists = True
        End If
    End Function
    ''' <summary>
    ''' Returns the 1-based index of the first friction set with this exact description, limited to
    ''' one database when SourceDBIndex is 0 or more. It returns 0 when nothing matches.
    ''' </summary>
    Public Function FrictionDataSetIndex(ByRef FrictionDataSet As String, Optional ByRef SourceDBIndex As Integer = -1) As Integer
        Dim Index As Integer, ReturnVal As Integer

        ReturnVal = 0
        ' Linear scan in stored order, so the first set with a duplicated name across databases is
        ' found.
        For Index = 1 To mvarNumFrictionDataSets
            If mvarFrictionSourceDBIndex(Index) = SourceDBIndex Or SourceDBIndex < 0 Then
                If mvarFrictionDescription(Index) = FrictionDataSet Then
                    ReturnVal = Index
                    Exit For
                End If
            End If
        Next
        Return ReturnVal
    End Function
    ''' <summary>
    ''' Always returns 2, the same value as BuildData's default OriginMST.
    ''' </summary>
    Private Function ThisSourceMST() As Integer
        ThisSourceMST = 2
    End Function

    ''' <summary>
    ''' Removes the first set with the given name, limited to one database when SourceDBIndex is not
    ''' -1. It returns True only on removal, and FrictionDataSetDefault is left unchanged.
    ''' </summary>
    Public Function RemoveFrictionDataSet(ByRef DataSetDescription As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean
        Dim Index As Integer, Index2 As Integer
        RemoveFrictionDataSet = False

        ' A SourceDBIndex of 0 or more restricts the search, so a same-named set in another
        ' database is not removed.
        Index = FrictionDataSetIndex(DataSetDescription, SourceDBIndex)
        If Index = 0 Then
            Exit Function
        ElseIf SourceDBIndex <> -1 AndAlso mvarFrictionSourceDBIndex(Index) <> SourceDBIndex Then
            Exit Function
        End If
        ' Moves each later set down one slot across all six friction arrays, keeping them aligned.
        For Index2 = Index To mvarNumFrictionDataSets - 1
            mvarFrictionDescription(Index2) = mvarFrictionDescription(Index2 + 1)
            mvarFrictionModel(Index2) = mvarFrictionModel(Index2 + 1)
            mvarFrictionSourceDBIndex(Index2) = mvarFrictionSourceDBIndex(Index2 + 1)
            mvarFrictionDataStructureOrigin(Index2) = mvarFrictionDataStructureOrigin(Index2 + 1)
            mvarFrictionValue(Index2) = mvarFrictionValue(Index2 + 1)
            mvarFrictionValueUnits(Index2) = mvarFrictionValueUnits(Index2 + 1)
        Next Index2
        ' The new count becomes the upper bound for the resize below.
        mvarNumFrictionDataSets -= 1
        ' When the count reaches 0, the arrays keep only element 0 instead of becoming Nothing as
        ' the insulation arrays do.
        ReDim Preserve mvarFrictionDescription(mvarNumFrictionDataSets)
        ReDim Preserve mvarFrictionModel(mvarNumFrictionDataSets)
        ReDim Preserve mvarFrictionSourceDBIndex(mvarNumFrictionDataSets)
        ReDim Preserve mvarFrictionDataStructureOrigin(mvarNumFrictionDataSets)
        ReDim Preserve mvarFrictionValue(mvarNumFrictionDataSets)
        ReDim Preserve mvarFrictionValueUnits(mvarNumFrictionDataSets)
        RemoveFrictionDataSet = True
    End Function
    ''' <summary>
    ''' Renames and updates one friction set. It returns False without changes if the old name is
    ''' missing or the new name belongs to another set. The source index and origin are kept.
    ''' </summary>
    Public Function ModifyFrictionDataSet(ByRef OldDataSetName As String, ByRef NewDataSetName As String, _
            ByRef LocalFrictionValue As Single, ByRef LocalFrictionValueUnits As String, _
            ByRef LocalFrictionModel As Integer _
            ) As Boolean
        Dim DataSetIndex As Integer
        DataSetIndex = FrictionDataSetIndex(OldDataSetName)
        If DataSetIndex = 0 Then
            Return False
        Else
            ' An unchanged name skips the duplicate check, which would otherwise match the set
            ' itself.
            If OldDataSetName = NewDataSetName Then
            ElseIf IsDuplicateFrictionName(NewDataSetName) Then
                Return False
            End If
            ModifyFrictionDataSet = True
            mvarFrictionDescription(DataSetIndex) = NewDataSetName
            ' Keeps the default on the renamed set, and the property setter clears the user flag.
            If FrictionDataSetDefault = OldDataSetName Then FrictionDataSetDefault = NewDataSetName
            mvarFrictionValue(DataSetIndex) = LocalFrictionValue
            mvarFrictionValueUnits(DataSetIndex) = LocalFrictionValueUnits
            mvarFrictionModel(DataSetIndex) = LocalFrictionModel
        End If
    End Function

    ''' <summary>
    ''' Returns all insulation sets as "name (database)" entries joined with "|", sorted by
    ''' Sort_String_Array, with no leading or trailing separator. It returns "" when there are no
    ''' sets.
    ''' </summary>
    Public Function InsulationComboString() As String
        Dim Index As Integer, SepCharacter As String, NumInsulationDataSets As Integer, ModelList() As String, PrintedFirstModel As Boolean
        Dim ModelText As String
        ' The early return avoids touching arrays that may be Nothing.
        If mvarNumInsulationDateSets = 0 Then Return ""

        ' Upper bound equals the count, so entries 1 to count line up with the 1-based set indices
        ' and element 0 stays empty.
        ReDim ModelList(mvarNumInsulationDateSets)

        SepCharacter = "|"
        ModelText = ""

        'True if starting character should be blank
        PrintedFirstModel = True

        ' A local copy of the count is passed to the sort and used by both loops.
        NumInsulationDataSets = mvarNumInsulationDateSets
        For Index = 1 To NumInsulationDataSets
            ' Each entry has the same form that InsulationDataSetAndDatabaseIndex and
            ' InsulationDataSetIndex with WithDatabaseName expect, so a picked entry can be mapped
            ' back to its set.
            ModelList(Index) = mvarInsulationDescription(Index) & InsulationDatabaseNameAppend(Index)
        Next Index
        ' Sorts the entries by text, so their order is not the stored set order.
        Sort_String_Array(ModelList, NumInsulationDataSets)
        For Index = 1 To NumInsulationDataSets
            'Allow inclusion of separator - such as |
            If PrintedFirstModel = False Then ModelText = ModelText & SepCharacter
            'plot this specific insulation data set description
            ModelText = ModelText & ModelList(Index)

            'Allow inclusion of separator - such as |
            PrintedFirstModel = False
        Next Index

        ' Example: two sets give "first|second". A single set gives its entry alone.
        Return ModelText
    End Function
    ''' <summary>
    ''' Computes the thickness in feet for one set from its thickness and units. It must run after
    ''' both are stored.
    ''' </summary>
    Private Function SetInsulationThickness(ByRef Index As Integer)
        ' Units that UnitsExist rejects give 0 feet rather than an unscaled value.
        If UnitsExist(mvarInsulationThicknessUnits(Index)) Then
            mvarInsulationThicknessFeet(Index) = mvarInsulationThickness(Index) * Convert_To_Feet(mvarInsulationThicknessUnits(Index))
        Else
            mvarInsulationThicknessFeet(Index) = 0
        End If
    End Function
End Class
