Option Strict Off
Option Explicit On

Imports System.Math

Friend Class CPipeMaterial

    ' Temperature-dependent properties of a material, by the cases that use them: property 0 is
    ' the density (Viscosity's case), 1 the conductivity (Density's), 2 the specific heat, 3 the
    ' modulus of elasticity and 4 Poisson's ratio, as GetPipeMaterialPropertyText names them.
    Private Enum ePropertyTypes
        TDependentProperty_Viscosity = 0
        TDependentProperty_Density = 1
        TDependentProperty_ThermalExp = 2
        TDependentProperty_HeatCapacity = 3
        TDependentProperty_Conductivity = 4
    End Enum

    'exchange name (MST database)
    Public MSTSourceDBIndex As Integer

    'Material name
    Private mvarName As String

    'Sizes within this material
    Private mvarNumSizes As Integer
    Private mvarPipeSize() As CPipeSize

    'Friction Information
    Private mvarFrictionDescription() As String
    Private mvarFrictionModel() As Integer
    Private mvarFrictionSourceDBIndex() As Integer
    Private mvarFrictionDataStructureOrigin() As Integer
    Private mvarFrictionValue() As Single
    Private mvarFrictionValueUnits() As String
    Private mvarFrictionDataSetDefault As String
    Private mvarNumFrictionDataSets As Integer
    Public FrictionDataSetDefaultSetByUser As Boolean

    Public Geometry As Integer

    'Insulation Information
    Private mvarNumPhysicalPropertyTypes As Integer 'Viscosity etc.

    Private mvarPropertyUnits() As String 'Units for each property type
    Private mvarCurveFitType() As Integer  'Polynomial fit types for each property type
    Private mvarNumCurveFitConsts() As Integer  'number of curve fit constants for each polynomial fit
    Private mvarCurveFitConstant(,) As Single  'curve fit coefficients

    Public TemperatureUnits As String

    'max and min temp range for properties in this material
    Public MaxTemp As Single
    Public MinTemp As Single

    Private mvarInsulationDescription() As String  'Name of insulation

    Private mvarInsulationDatabase() As String  'name of insulation database

    Private mvarInsulationSourceDBIndex() As Integer 'where geometry got its data
    Private mvarInsulationDataStructureOrigin() As Integer 'GETTING DATA FROM JUNCTION OR MST6 DATASETS OR ORIGINAL MST 1.(0=original,1=JUNCTION,2=MST6)

    Private mvarInsulationThickness() As Single
    Private mvarInsulationThicknessUnits() As String
    Private mvarInsulationDataSetDefault As String
    Private mvarNumInsulationDateSets As Integer
    Public InsulationDataSetDefaultSetByUser As Boolean

    Private mvarInsulationThicknessFeet() As Single

    'Raw Data for populating point data set
    Private mvarNumRawDataSets As Integer
    Private mvarRawDataSet As CRawDataSet

    'Container versions for prediction and insulation data structures
    Private mvarInsulationVersion As Integer
    Private mvarPhysPropVersion As Integer

    ''' <summary>
    ''' Returns 1 for the conductivity (property 1) and 0 for every other property.
    ''' </summary>
    Public Function InterpolatedColumn(ByRef propertyIndex As Integer) As Integer
        Select Case propertyIndex
            Case ePropertyTypes.TDependentProperty_Density  ' density
                InterpolatedColumn = 1
        End Select
    End Function

    ''' <summary>
    ''' This is the default property. Constants are indexed by property type (0 to 4) and by
    ''' position from 0 to NumCurveFitConsts - 1.
    ''' </summary>
    Default Public Property CurveFitConstant(ByVal PropertyType As Integer, ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            ' Outside that range the getter returns 0.
            If Index >= 0 And Index < NumCurveFitConsts(PropertyType) Then
                CurveFitConstant = mvarCurveFitConstant(PropertyType, Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumCurveFitConsts(PropertyType) Then
                mvarCurveFitConstant(PropertyType, Index) = Value
            Else
                mvarCurveFitConstant(PropertyType, Index) = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' The names the curve fit and material windows use for CurveFitConstant.
    ''' </summary>
    Public Property PropertyConstant(ByVal PropertyType As Integer, ByVal Index As Integer) As Single
        Get
            PropertyConstant = CurveFitConstant(PropertyType, Index)
        End Get
        Set(ByVal Value As Single)
            CurveFitConstant(PropertyType, Index) = Value
        End Set
    End Property

    Public ReadOnly Property CurveFitConstVal(ByVal PropertyType As Integer, ByVal Index As Integer) As Single
        Get
            CurveFitConstVal = CurveFitConstant(PropertyType, Index)
        End Get
    End Property

    Public ReadOnly Property PhysicalPropertyValue(ByVal PropertyType As Integer, ByVal Index As Integer) As Single
        Get
            PhysicalPropertyValue = CurveFitConstant(PropertyType, Index)
        End Get
    End Property

    ''' <summary>
    ''' Any index outside these five returns False.
    ''' </summary>
    Public ReadOnly Property PhysicalPropertyIsUsed(ByVal propertyIndex As Integer) As Boolean
        Get
            'Defines the physical properties that are used...
            Select Case propertyIndex
                Case ePropertyTypes.TDependentProperty_Viscosity   ' Viscosity 
                    PhysicalPropertyIsUsed = True
                Case ePropertyTypes.TDependentProperty_Density   ' Density
                    PhysicalPropertyIsUsed = True
                Case ePropertyTypes.TDependentProperty_ThermalExp      ' Thermal Expansion
                    PhysicalPropertyIsUsed = False
                Case ePropertyTypes.TDependentProperty_HeatCapacity   ' Heat Capacity
                    PhysicalPropertyIsUsed = True
                Case ePropertyTypes.TDependentProperty_Conductivity    ' Thermal Conductivity
                    PhysicalPropertyIsUsed = False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Any index outside these five returns False.
    ''' </summary>
    Public ReadOnly Property PhysicalPropertyIsPolynomial(ByVal propertyIndex As Integer) As Boolean
        Get
            'Defines the physical properties that are polynomial...
            Select Case propertyIndex
                Case ePropertyTypes.TDependentProperty_Viscosity  ' Viscosity 
                    PhysicalPropertyIsPolynomial = False
                Case ePropertyTypes.TDependentProperty_Density   ' Density
                    PhysicalPropertyIsPolynomial = True
                Case ePropertyTypes.TDependentProperty_ThermalExp      ' Thermal Expansion
                    PhysicalPropertyIsPolynomial = False
                Case ePropertyTypes.TDependentProperty_HeatCapacity   ' Heat Capacity
                    PhysicalPropertyIsPolynomial = True
                Case ePropertyTypes.TDependentProperty_Conductivity    ' Thermal Conductivity
                    PhysicalPropertyIsPolynomial = False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Setting the default always clears FrictionDataSetDefaultSetByUser. Code recording a user
    ''' choice must set that flag after assigning the default.
    ''' </summary>
    Public Property FrictionDataSetDefault() As String
        Get
            FrictionDataSetDefault = mvarFrictionDataSetDefault
        End Get
        Set(ByVal Value As String)
            mvarFrictionDataSetDefault = Value
            FrictionDataSetDefaultSetByUser = False
        End Set
    End Property

    ''' <summary>
    ''' Setting the default always clears InsulationDataSetDefaultSetByUser, so the flag must be set
    ''' after the assignment.
    ''' </summary>
    Public Property InsulationDataSetDefault() As String
        Get
            InsulationDataSetDefault = mvarInsulationDataSetDefault
        End Get
        Set(ByVal Value As String)
            mvarInsulationDataSetDefault = Value
            InsulationDataSetDefaultSetByUser = False
        End Set
    End Property

    Public ReadOnly Property FrictionDescription(ByVal Index As Integer) As String
        Get
            'possible error should be checked by calling function
            FrictionDescription = mvarFrictionDescription(Index)
        End Get
    End Property
    Public ReadOnly Property InsulationDescription(ByVal Index As Integer) As String
        Get
            'possible error should be checked by calling function
            InsulationDescription = mvarInsulationDescription(Index)
        End Get
    End Property
    Public ReadOnly Property FrictionModel(ByVal Index As Integer) As Integer
        Get
            'possible error should be checked by calling function
            FrictionModel = mvarFrictionModel(Index)
        End Get
    End Property

    Public ReadOnly Property InsulationDatabase(ByVal Index As Integer) As String
        Get
            'possible error should be checked by calling function
            InsulationDatabase = mvarInsulationDatabase(Index)
        End Get
    End Property
    Public ReadOnly Property FrictionSourceDBIndex(ByVal Index As Integer) As Integer
        Get
            'possible error should be checked by calling function
            FrictionSourceDBIndex = mvarFrictionSourceDBIndex(Index)
        End Get
    End Property

    Public ReadOnly Property InsulationSourceDBIndex(ByVal Index As Integer) As Integer
        Get
            'possible error should be checked by calling function
            InsulationSourceDBIndex = mvarInsulationSourceDBIndex(Index)
        End Get
    End Property
    Public ReadOnly Property FrictionValue(ByVal Index As Integer) As Single
        Get
            'possible error should be checked by calling function
            FrictionValue = mvarFrictionValue(Index)
        End Get
    End Property

    Public ReadOnly Property InsulationThickness(ByVal Index As Integer) As Single
        Get
            'possible error should be checked by calling function
            InsulationThickness = mvarInsulationThickness(Index)
        End Get
    End Property

    Public ReadOnly Property FrictionValueUnits(ByVal Index As Integer) As String
        Get
            'possible error should be checked by calling function
            FrictionValueUnits = mvarFrictionValueUnits(Index)
        End Get
    End Property
    Public ReadOnly Property InsulationThicknessUnits(ByVal Index As Integer) As String
        Get
            'possible error should be checked by calling function
            InsulationThicknessUnits = mvarInsulationThicknessUnits(Index)
        End Get
    End Property

    Public ReadOnly Property FrictionDataStructureOrigin(ByVal Index As Integer) As Integer
        Get
            'possible error should be checked by calling function
            FrictionDataStructureOrigin = mvarFrictionDataStructureOrigin(Index)
        End Get
    End Property


    Public ReadOnly Property InsulationDataStructureOrigin(ByVal Index As Integer) As Integer
        Get
            'possible error should be checked by calling function
            InsulationDataStructureOrigin = mvarInsulationDataStructureOrigin(Index)
        End Get
    End Property

    Public Property PipeSize(ByVal Index As Integer) As CPipeSize
        Get
            ' In EXE_Mode errors are skipped, so an out-of-range index returns Nothing instead of
            ' raising.
            If EXE_Mode Then On Error Resume Next
            PipeSize = mvarPipeSize(Index)
        End Get
        Set(ByVal Value As CPipeSize)
            If EXE_Mode Then On Error Resume Next
            mvarPipeSize(Index) = Value
        End Set
    End Property

    Public ReadOnly Property NumSizes() As Integer
        Get
            NumSizes = mvarNumSizes
        End Get
    End Property

    Public Property Name() As String
        Get
            Name = mvarName
        End Get
        Set(ByVal Value As String)
            mvarName = Value
        End Set
    End Property

    ''' <summary>
    ''' With BuildDBIndex below 0 the total is returned and Origin is ignored. Otherwise it counts
    ''' the sets from that source database whose origin equals Origin, with -1 matching any origin.
    ''' </summary>
    Public ReadOnly Property NumFrictionDataSets(Optional ByVal BuildDBIndex As Integer = -1, Optional ByVal Origin As Integer = -1) As Integer
        Get
            Dim ndex As Integer, RequestedNumFrictionDataSets As Integer
            If (BuildDBIndex < 0) And Origin = -1 Then
                NumFrictionDataSets = mvarNumFrictionDataSets
            Else
                RequestedNumFrictionDataSets = 0  'default.
                For ndex = 1 To mvarNumFrictionDataSets
                    If (mvarFrictionSourceDBIndex(ndex) = BuildDBIndex Or BuildDBIndex = -1) And (Origin = mvarFrictionDataStructureOrigin(ndex) Or Origin = -1) Then
                        RequestedNumFrictionDataSets = RequestedNumFrictionDataSets + 1
                    End If
                Next ndex
                NumFrictionDataSets = RequestedNumFrictionDataSets
            End If
        End Get
    End Property
    Public ReadOnly Property NumInsulationDataSets(Optional ByVal BuildDBIndex As Integer = -1, Optional ByVal Origin As Integer = -1) As Integer
        Get
            Dim ndex As Integer, RequestedNumInsulationDataSets As Integer
            If (BuildDBIndex < 0) And Origin = -1 Then
                NumInsulationDataSets = mvarNumInsulationDateSets
            Else
                RequestedNumInsulationDataSets = 0  'default.
                For ndex = 1 To mvarNumInsulationDateSets
                    If (mvarInsulationSourceDBIndex(ndex) = BuildDBIndex Or BuildDBIndex = -1) And (Origin = mvarInsulationDataStructureOrigin(ndex) Or Origin = -1) Then
                        RequestedNumInsulationDataSets = RequestedNumInsulationDataSets + 1
                    End If
                Next ndex
                NumInsulationDataSets = RequestedNumInsulationDataSets
            End If
        End Get
    End Property

    Public Property PropertyUnits(ByVal PropertyType As Integer) As String
        Get
            PropertyUnits = mvarPropertyUnits(PropertyType)
        End Get
        Set(ByVal Value As String)
            mvarPropertyUnits(PropertyType) = Value
        End Set
    End Property

    Public Property CurveFitType(ByVal PropertyType As Integer) As Integer
        Get
            CurveFitType = mvarCurveFitType(PropertyType)
        End Get
        Set(ByVal Value As Integer)
            mvarCurveFitType(PropertyType) = Value
        End Set
    End Property

    Public Property NumCurveFitConsts(ByVal PropertyType As Integer) As Integer
        Get
            NumCurveFitConsts = mvarNumCurveFitConsts(PropertyType)
        End Get
        Set(ByVal Value As Integer)
            mvarNumCurveFitConsts(PropertyType) = Value
        End Set
    End Property

    Public ReadOnly Property NumRawDataSets() As Integer
        Get
            NumRawDataSets = mvarNumRawDataSets
        End Get
    End Property

    Public Property RawDataSet() As CRawDataSet
        Get
            If EXE_Mode Then On Error Resume Next
            RawDataSet = mvarRawDataSet
        End Get
        Set(ByVal Value As CRawDataSet)
            If EXE_Mode Then On Error Resume Next
            mvarRawDataSet = Value
        End Set
    End Property

    Public ReadOnly Property InsulationThicknessFeet(ByVal Index As Integer) As Single
        Get
            InsulationThicknessFeet = mvarInsulationThicknessFeet(Index)
        End Get
    End Property

    ''' <summary>
    ''' Renames a friction set and replaces its model, value and units, here and in every size.
    ''' Returns False if OldDataSetName is not found or NewDataSetName is already taken. Keeping the
    ''' same name skips the duplicate check. Results from the sizes are not checked.
    ''' </summary>
    Public Function ModifyFrictionDataSet(ByRef OldDataSetName As String, ByRef NewDataSetName As String, ByRef LocalFrictionValue As Single, ByRef LocalFrictionValueUnits As String, ByRef LocalFrictionModel As Integer) As Boolean
        '*****************************************************************
        Dim Index As Integer, success As Boolean
        Dim MaterialSizeIndex As Integer
        '*****************************************************************
        'Find description for existing friction data set
        Index = FrictionDataSetIndex(OldDataSetName)

        'If no index is found for this data set name then return false
        If Index = 0 Then
            ModifyFrictionDataSet = False
            Exit Function
        End If

        If OldDataSetName <> NewDataSetName Then

            'Check for duplicate name
            If IsDuplicateFrictionName(NewDataSetName) Then
                ModifyFrictionDataSet = False
                Exit Function
            End If

        End If

        'My friction data
        ModifyFrictionDataSet = True

        'Assign new name, friction values
        mvarFrictionDescription(Index) = NewDataSetName
        ' Keeps the default pointing at the renamed set. Going through the property clears
        ' FrictionDataSetDefaultSetByUser.
        If FrictionDataSetDefault = OldDataSetName Then FrictionDataSetDefault = NewDataSetName
        mvarFrictionValue(Index) = LocalFrictionValue
        mvarFrictionValueUnits(Index) = LocalFrictionValueUnits
        mvarFrictionModel(Index) = LocalFrictionModel

        For MaterialSizeIndex = 1 To NumSizes
            success = PipeSize(MaterialSizeIndex).ModifyFrictionDataSet(OldDataSetName, NewDataSetName, LocalFrictionValue, LocalFrictionValueUnits, LocalFrictionModel)
        Next MaterialSizeIndex

    End Function

    ''' <summary>
    ''' Applies the same rules as ModifyFrictionDataSet, and also replaces the insulation database
    ''' name.
    ''' </summary>
    Public Function ModifyInsulationDataSet(ByRef OldDataSetName As String, ByRef NewDataSetName As String, ByRef LocalInsulationThickness As Single, ByRef LocalInsulationThicknessUnits As String, ByRef LocalInsulationDatabase As String) As Boolean
        '*****************************************************************
        Dim Index As Integer, success As Boolean
        Dim MaterialSizeIndex As Integer
        '*****************************************************************
        'Find description for existing Insulation data set
        Index = InsulationDataSetIndex(OldDataSetName)

        'If no index is found for this data set name then return false
        If Index = 0 Then
            ModifyInsulationDataSet = False
            Exit Function
        End If

        If OldDataSetName <> NewDataSetName Then

            'Check for duplicate name
            If IsDuplicateInsulationName(NewDataSetName) Then
                ModifyInsulationDataSet = False
                Exit Function
            End If

        End If

        'My Insulation data
        ModifyInsulationDataSet = True

        'Assign new name, Insulation values
        mvarInsulationDescription(Index) = NewDataSetName
        If InsulationDataSetDefault = OldDataSetName Then InsulationDataSetDefault = NewDataSetName
        mvarInsulationThickness(Index) = LocalInsulationThickness
        mvarInsulationThicknessUnits(Index) = LocalInsulationThicknessUnits
        ' This must follow the thickness and units assignments, since the value in feet is derived
        ' from both.
        SetInsulationThickness(Index)
        mvarInsulationDatabase(Index) = LocalInsulationDatabase

        For MaterialSizeIndex = 1 To NumSizes
            success = PipeSize(MaterialSizeIndex).ModifyInsulationDataSet(OldDataSetName, NewDataSetName, LocalInsulationThickness, LocalInsulationThicknessUnits, LocalInsulationDatabase)
        Next MaterialSizeIndex

    End Function

    ''' <summary>
    ''' Checks the name against sets from every source database.
    ''' </summary>
    Public Function IsDuplicateFrictionName(ByRef NewFrictionName As String) As Boolean
        '*****************************************************************
        Dim Index As Integer
        '*****************************************************************

        'Return false unless duplicate name is found
        IsDuplicateFrictionName = False

        For Index = 1 To NumFrictionDataSets()
            'compare all other names with input name
            If NewFrictionName = FrictionDescription(Index) Then
                IsDuplicateFrictionName = True
                Exit Function
            End If
        Next Index

    End Function
    Public Function IsDuplicateInsulationName(ByRef NewInsulationName As String) As Boolean
        '*****************************************************************
        Dim Index As Integer
        '*****************************************************************

        'Return false unless duplicate name is found
        IsDuplicateInsulationName = False

        For Index = 1 To NumInsulationDataSets()
            'compare all other names with input name
            If NewInsulationName = InsulationDescription(Index) Then
                IsDuplicateInsulationName = True
                Exit Function
            End If
        Next Index

    End Function
    ''' <summary>
    ''' Removes the named friction set from this material and from every size. Returns False when
    ''' the set is not found for SourceDBIndex. It also returns False when any size reports False,
    ''' and by then the material's own entry is already gone.
    ''' </summary>
    Public Function RemoveFrictionDataSet(ByRef DataSetDescription As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean
        '*****************************************************************
        'Logic is  - Any sub-classes owned by this material are automatically removed unless the
        '               requested friction data set has been used by those classes.
        Dim Index As Integer, IndexCntr1 As Integer, success As Boolean
        Dim SizeIndex As Integer
        Dim Clsdvv As Boolean
        '*****************************************************************
        'Find requested data set
        RemoveFrictionDataSet = False
        Index = FrictionDataSetIndex(DataSetDescription, SourceDBIndex)
        If Index = 0 Then Exit Function
        If SourceDBIndex <> -1 Then
            If mvarFrictionSourceDBIndex(Index) <> SourceDBIndex Then
                'assume its gone
                Exit Function
            End If
        End If
        ' Shifts later sets down one slot. All six arrays must move together because they are
        ' indexed in parallel.
        For IndexCntr1 = Index To mvarNumFrictionDataSets - 1
            mvarFrictionDescription(IndexCntr1) = mvarFrictionDescription(IndexCntr1 + 1)
            mvarFrictionModel(IndexCntr1) = mvarFrictionModel(IndexCntr1 + 1)
            mvarFrictionSourceDBIndex(IndexCntr1) = mvarFrictionSourceDBIndex(IndexCntr1 + 1)
            mvarFrictionDataStructureOrigin(IndexCntr1) = mvarFrictionDataStructureOrigin(IndexCntr1 + 1)
            mvarFrictionValue(IndexCntr1) = mvarFrictionValue(IndexCntr1 + 1)
            mvarFrictionValueUnits(IndexCntr1) = mvarFrictionValueUnits(IndexCntr1 + 1)
        Next IndexCntr1
        mvarNumFrictionDataSets = mvarNumFrictionDataSets - 1
        ' The arrays stay 1-based with an unused slot 0, so the upper bound equals the count. At
        ' count 0 they are erased rather than kept with only slot 0.
        If mvarNumFrictionDataSets > 0 Then
            ReDim Preserve mvarFrictionDescription(mvarNumFrictionDataSets)
            ReDim Preserve mvarFrictionModel(mvarNumFrictionDataSets)
            ReDim Preserve mvarFrictionSourceDBIndex(mvarNumFrictionDataSets)
            ReDim Preserve mvarFrictionDataStructureOrigin(mvarNumFrictionDataSets)
            ReDim Preserve mvarFrictionValue(mvarNumFrictionDataSets)
            ReDim Preserve mvarFrictionValueUnits(mvarNumFrictionDataSets)
        Else
            'Erase all variables (arrays) in this material - there are no Friction data sets
            Erase mvarFrictionDescription
            Erase mvarFrictionModel
            Erase mvarFrictionSourceDBIndex
            Erase mvarFrictionDataStructureOrigin
            Erase mvarFrictionValue
            Erase mvarFrictionValueUnits
        End If
        'assume it all worked out.
        RemoveFrictionDataSet = True
        'remove this friction description for all pipe sizes of this material
        success = False
        For SizeIndex = 1 To NumSizes
            Clsdvv = PipeSize(SizeIndex).RemoveFrictionDataSet(DataSetDescription, SourceDBIndex)
            ' success is True when any size returned False, which turns the result to False.
            If Not Clsdvv Then
                success = True 'must guess it hasnt worked out
            End If
        Next SizeIndex
        If success Then
            RemoveFrictionDataSet = False
        End If

    End Function

    ''' <summary>
    ''' Applies the same rules as RemoveFrictionDataSet to insulation sets.
    ''' </summary>
    Public Function RemoveInsulationDataSet(ByRef DataSetDescription As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean
        '*****************************************************************
        'Logic is  - Any sub-classes owned by this material are automatically removed unless the
        '               requested Insulation data set has been used by those classes.
        Dim Index As Integer, IndexCntr1 As Integer, success As Boolean
        Dim SizeIndex As Integer
        Dim Clsdvv As Boolean
        '*****************************************************************
        'Find requested data set
        RemoveInsulationDataSet = False
        Index = InsulationDataSetIndex(DataSetDescription, SourceDBIndex)
        If Index = 0 Then Exit Function
        If SourceDBIndex <> -1 Then
            If mvarInsulationSourceDBIndex(Index) <> SourceDBIndex Then
                'assume its gone
                Exit Function
            End If
        End If
        ' Seven arrays move together here, including the thickness in feet.
        For IndexCntr1 = Index To mvarNumInsulationDateSets - 1
            mvarInsulationDescription(IndexCntr1) = mvarInsulationDescription(IndexCntr1 + 1)
            mvarInsulationDatabase(IndexCntr1) = mvarInsulationDatabase(IndexCntr1 + 1)
            mvarInsulationSourceDBIndex(IndexCntr1) = mvarInsulationSourceDBIndex(IndexCntr1 + 1)
            mvarInsulationDataStructureOrigin(IndexCntr1) = mvarInsulationDataStructureOrigin(IndexCntr1 + 1)
            mvarInsulationThickness(IndexCntr1) = mvarInsulationThickness(IndexCntr1 + 1)
            mvarInsulationThicknessUnits(IndexCntr1) = mvarInsulationThicknessUnits(IndexCntr1 + 1)
            mvarInsulationThicknessFeet(IndexCntr1) = mvarInsulationThicknessFeet(IndexCntr1 + 1)
        Next IndexCntr1
        mvarNumInsulationDateSets = mvarNumInsulationDateSets - 1
        If mvarNumInsulationDateSets > 0 Then
            ReDim Preserve mvarInsulationDescription(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationDatabase(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationSourceDBIndex(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationDataStructureOrigin(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationThickness(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationThicknessUnits(mvarNumInsulationDateSets)
            ReDim Preserve mvarInsulationThicknessFeet(mvarNumInsulationDateSets)
        Else
            'Erase all variables (arrays) in this material - there are no Insulation data sets
            Erase mvarInsulationDescription
            Erase mvarInsulationDatabase
            Erase mvarInsulationSourceDBIndex
            Erase mvarInsulationDataStructureOrigin
            Erase mvarInsulationThickness
            Erase mvarInsulationThicknessUnits
            Erase mvarInsulationThicknessFeet
        End If
        'assume it all worked out.
        RemoveInsulationDataSet = True
        'remove this Insulation description for all pipe sizes of this material
        success = False
        For SizeIndex = 1 To NumSizes
            Clsdvv = PipeSize(SizeIndex).RemoveInsulationDataSet(DataSetDescription, SourceDBIndex)
            If Not Clsdvv Then
                success = True 'must guess it hasnt worked out
            End If
        Next SizeIndex
        If success Then
            RemoveInsulationDataSet = False
        End If

    End Function


    ''' <summary>
    ''' Sizes and types each hold their own MaterialName, so the new name is pushed down to every
    ''' one of them.
    ''' </summary>
    Public Sub RenamePipeMaterial(ByRef NewName As String)

        Dim SizeIndex As Integer, TypeIndex As Integer
        Dim TempPipeTypeObj As CPipeType, TempPipeSizeObj As CPipeSize
        '
        mvarName = NewName

        For SizeIndex = 1 To NumSizes
            'Get pointer to pipe size object
            TempPipeSizeObj = PipeSize(SizeIndex)

            'rename material within size class
            TempPipeSizeObj.MaterialName = NewName

            For TypeIndex = 1 To TempPipeSizeObj.NumTypes
                'Get pointer to pipe type object
                TempPipeTypeObj = TempPipeSizeObj.PipeType(TypeIndex)
                'rename material within type class
                TempPipeTypeObj.MaterialName = NewName
                'free the pointer to the pipe type object
                TempPipeTypeObj = Nothing
            Next TypeIndex
            'free the pointer to the pipe size object
            TempPipeSizeObj = Nothing
        Next SizeIndex

    End Sub

    Private Function SpecificFrictionDataSetExists(ByRef FrictionDataSet As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean
        'Searches for Friction data source name in the specified database
        '   Valid SourceDBIndex values:
        '   >=0 -  search for Friction data set in the database specified by this source db index
        '   -1 -  search for Friction data set regardless of db
        SpecificFrictionDataSetExists = FrictionDataSetIndex(FrictionDataSet, SourceDBIndex) <> 0

    End Function
    Private Function SpecificInsulationDataSetExists(ByRef InsulationDataSet As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean
        'Searches for Insulation data source name in the specified database
        '   Valid SourceDBIndex values:
        '   >=0 -  search for Insulation data set in the database specified by this source db index
        '   -1 -  search for Insulation data set regardless of db
        SpecificInsulationDataSetExists = InsulationDataSetIndex(InsulationDataSet, SourceDBIndex) <> 0

    End Function

    ''' <summary>
    ''' Returns the 1-based index of the first set with this name, or 0 if there is none. A negative
    ''' SourceDBIndex searches all source databases; otherwise only that one is searched.
    ''' </summary>
    Public Function FrictionDataSetIndex(ByRef FrictionDataSet As String, Optional ByRef SourceDBIndex As Integer = -1) As Integer
        '*****************************************************************
        'Considers SourceDBIndex (for multiple databases).
        Dim Index As Integer
        Dim DataSetIndexFound As Integer
        '*****************************************************************

        'Search for  data set
        DataSetIndexFound = 0
        For Index = 1 To mvarNumFrictionDataSets
            'If source database not passed to this method - use whatever we find first
            If (mvarFrictionSourceDBIndex(Index) = SourceDBIndex Or SourceDBIndex < 0) Then 'find data regardless of origin
                If mvarFrictionDescription(Index) = FrictionDataSet Then
                    DataSetIndexFound = Index
                    Exit For
                End If
            End If
        Next Index
        FrictionDataSetIndex = DataSetIndexFound
        Exit Function

    End Function
    ''' <summary>
    ''' Picks the friction default after sets are added. Every change goes through the
    ''' FrictionDataSetDefault property, which clears FrictionDataSetDefaultSetByUser. Names are
    ''' looked up across all source databases.
    ''' </summary>
    Private Sub SetFrictionDataSetAsDefault(ByRef ProposedDataSetDefault As String, Optional ByRef SourceDBIndex As Integer = 2, Optional ByRef DataStructureOrigin As Integer = 0)
        '*****************************************************************
        'Logic:  FrictionDataSetDefault is blank and ProposedDataSetDefault is blank then
        '              default to the first data set in the list, if any
        '          FrictionDataSetDefault is blank and ProposedDataSetDefault is not blank then
        '              if proposed in list then set default to proposed, otherwise default to the first in the list
        '          FrictionDataSetDefault is not blank and ProposedDataSetDefault is blank then
        '              leave default alone, exit sub
        '          FrictionDataSetDefault is not blank and ProposedDataSetDefault is not blank then
        '              if proposed is in list then set default to proposed, unless replacing
        '                  one from database 1 with one from database 2 AND default is replacing
        '                  one from the same database as proposed
        '*****************************************************************

        Dim ProposedDataSetSourceDatabaseType As Integer
        Dim ExistIndOfOldFrictionData As Integer, ExistIndOfNewFrictionData As Integer
        Dim ExistingOriginalSourceDatabaseType As Integer

        If Microsoft.VisualBasic.Len(mvarFrictionDataSetDefault) = 0 And Microsoft.VisualBasic.Len(ProposedDataSetDefault) = 0 Then
            If mvarNumFrictionDataSets > 0 Then
                'set the friction data set default to the first in the list.
                FrictionDataSetDefault = mvarFrictionDescription(1)
            End If
        ElseIf Microsoft.VisualBasic.Len(mvarFrictionDataSetDefault) = 0 And Microsoft.VisualBasic.Len(ProposedDataSetDefault) > 0 Then
            '   if the proposed Friction data is in the list
            '       then set default to the proposed Friction data
            '   else
            '       default to the friction data already in the list
            If SpecificFrictionDataSetExists(ProposedDataSetDefault) Then
                FrictionDataSetDefault = ProposedDataSetDefault
            ElseIf mvarNumFrictionDataSets > 0 Then
                'set the friction data set default to the first one in the list.
                FrictionDataSetDefault = mvarFrictionDescription(1)
            End If
        ElseIf Microsoft.VisualBasic.Len(mvarFrictionDataSetDefault) > 0 And Microsoft.VisualBasic.Len(ProposedDataSetDefault) = 0 Then
            'this is not logical for newly added data but presents the possibility
            'of the first data set added not being the default.
            Exit Sub
        ElseIf Not SpecificFrictionDataSetExists(ProposedDataSetDefault) Then
            'otherwise if the proposed default does not exist then leave the existing default alone
            Exit Sub
        Else
            ExistIndOfOldFrictionData = FrictionDataSetIndex(mvarFrictionDataSetDefault)
            ExistingOriginalSourceDatabaseType = COMPDATA.DatabaseObj(mvarFrictionSourceDBIndex(ExistIndOfOldFrictionData)).DBSourceType

            'See if proposed friction data is already in the list of friction data sets.
            ExistIndOfNewFrictionData = FrictionDataSetIndex(ProposedDataSetDefault)

            'find the proposed default friction data source type
            ProposedDataSetSourceDatabaseType = COMPDATA.DatabaseObj(mvarFrictionSourceDBIndex(ExistIndOfNewFrictionData)).DBSourceType

            ' Precedence applies when both names are set and the proposed set exists. A current
            ' default that is not found gives way, and equal source types keep the current
            ' default. A proposed type 2 replaces the current default, and a current type 2 is
            ' kept. Otherwise the proposed set wins only with type 3 or more and a higher
            ' SourceDBIndex than the current default. Example: current type 3 at SourceDBIndex 2
            ' and proposed type 4 at SourceDBIndex 5 means the default is replaced.
            If ExistIndOfOldFrictionData = 0 Then
                'if the existing default does not exist
                'then set the default to the proposed default
                FrictionDataSetDefault = ProposedDataSetDefault
                Exit Sub

            ElseIf ProposedDataSetSourceDatabaseType = ExistingOriginalSourceDatabaseType Then
                'if the proposed database type is the existing default's database type
                'then leave the default alone
                Exit Sub

            ElseIf ProposedDataSetSourceDatabaseType = 2 Then
                '   then replace default friction
                FrictionDataSetDefault = ProposedDataSetDefault
                Exit Sub

            ElseIf ExistingOriginalSourceDatabaseType = 2 Then
                '   then exit, leave friction default alone
                Exit Sub

            Else
                'if the proposed database source type is a custom database and the proposed
                '   data comes from a later database than the old default friction data
                If ProposedDataSetSourceDatabaseType >= 3 AndAlso mvarFrictionSourceDBIndex(ExistIndOfNewFrictionData) > mvarFrictionSourceDBIndex(ExistIndOfOldFrictionData) Then
                    'then replace default with propoed default friction data
                    FrictionDataSetDefault = ProposedDataSetDefault
                    Exit Sub
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Applies the same rules as SetFrictionDataSetAsDefault to the insulation default. Every
    ''' change clears InsulationDataSetDefaultSetByUser.
    ''' </summary>
    Private Sub SetInsulationDataSetAsDefault(ByRef ProposedDataSetDefault As String, Optional ByRef SourceDBIndex As Integer = 2, Optional ByRef DataStructureOrigin As Integer = 0)
        '*****************************************************************
        'Logic:  InsulationDataSetDefault is blank and ProposedDataSetDefault is blank then
        '              default to the first data set in the list, if any
        '          InsulationDataSetDefault is blank and ProposedDataSetDefault is not blank then
        '              if proposed in list then set default to proposed, otherwise default to the first in the list
        '          InsulationDataSetDefault is not blank and ProposedDataSetDefault is blank then
        '              leave default alone, exit sub
        '          InsulationDataSetDefault is not blank and ProposedDataSetDefault is not blank then
        '              if proposed is in list then set default to proposed, unless replacing
        '                  one from database 1 with one from database 2 AND default is replacing
        '                  one from the same database as proposed
        '*****************************************************************

        Dim ProposedDataSetSourceDatabaseType As Integer
        Dim ExistIndOfOldInsulationData As Integer, ExistIndOfNewInsulationData As Integer
        Dim ExistingOriginalSourceDatabaseType As Integer

        If Microsoft.VisualBasic.Len(mvarInsulationDataSetDefault) = 0 And Microsoft.VisualBasic.Len(ProposedDataSetDefault) = 0 Then
            If mvarNumInsulationDateSets > 0 Then
                'set the Insulation data set default to the first in the list.
                InsulationDataSetDefault = mvarInsulationDescription(1)
            End If
        ElseIf Microsoft.VisualBasic.Len(mvarInsulationDataSetDefault) = 0 And Microsoft.VisualBasic.Len(ProposedDataSetDefault) > 0 Then
            '   if the proposed Insulation data is in the list
            '       then set default to the proposed Insulation data
            '   else
            '       default to the Insulation data already in the list
            If SpecificInsulationDataSetExists(ProposedDataSetDefault) Then
                InsulationDataSetDefault = ProposedDataSetDefault
            ElseIf mvarNumInsulationDateSets > 0 Then
                'set the Insulation data set default to the first one in the list.
                InsulationDataSetDefault = mvarInsulationDescription(1)
            End If
        ElseIf Microsoft.VisualBasic.Len(mvarInsulationDataSetDefault) > 0 And Microsoft.VisualBasic.Len(ProposedDataSetDefault) = 0 Then
            'this is not logical for newly added data but presents the possibility
            'of the first data set added not being the default.
            Exit Sub
        ElseIf Not SpecificInsulationDataSetExists(ProposedDataSetDefault) Then
            'otherwise if the proposed default does not exist then leave the existing default alone
            Exit Sub
        Else
            ExistIndOfOldInsulationData = InsulationDataSetIndex(mvarInsulationDataSetDefault)
            ExistingOriginalSourceDatabaseType = COMPDATA.DatabaseObj(mvarInsulationSourceDBIndex(ExistIndOfOldInsulationData)).DBSourceType

            'See if proposed Insulation data is already in the list of Insulation data sets.
            ExistIndOfNewInsulationData = InsulationDataSetIndex(ProposedDataSetDefault)

            'find the proposed default Insulation data source type
            ProposedDataSetSourceDatabaseType = COMPDATA.DatabaseObj(mvarInsulationSourceDBIndex(ExistIndOfNewInsulationData)).DBSourceType

            If ExistIndOfOldInsulationData = 0 Then
                'if the existing default does not exist
                'then set the default to the proposed default
                InsulationDataSetDefault = ProposedDataSetDefault
                Exit Sub

            ElseIf ProposedDataSetSourceDatabaseType = ExistingOriginalSourceDatabaseType Then
                'if the proposed database type is the existing default's database type
                'then leave the default alone
                Exit Sub

            ElseIf ProposedDataSetSourceDatabaseType = 2 Then
                '   then replace default Insulation
                InsulationDataSetDefault = ProposedDataSetDefault
                Exit Sub

            ElseIf ExistingOriginalSourceDatabaseType = 2 Then
                '   then exit, leave Insulation default alone
                Exit Sub

            Else
                'if the proposed database source type is a custom database and the proposed
                '   data comes from a later database than the old default Insulation data
                If ProposedDataSetSourceDatabaseType >= 3 AndAlso mvarInsulationSourceDBIndex(ExistIndOfNewInsulationData) > mvarInsulationSourceDBIndex(ExistIndOfOldInsulationData) Then
                    'then replace default with propoed default Insulation data
                    InsulationDataSetDefault = ProposedDataSetDefault
                    Exit Sub
                End If
            End If
        End If


    End Sub

    Public Sub AddFrictionModels(ByRef DataLine As String, ByRef SourceDBIndex As Integer)
        '*****************************************************************
        Dim Offset1 As Integer, NumFrictionDataSets_New As Integer, NumFrictionDataSetsToAdd As Integer
        Dim ProposedDataSetDefault As String, SizeIndex As Integer
        Dim FrictionDataSet As String, SepType As sepTypeEnum
        Dim LocalNumFrictionDataSets As Integer, Index As Integer
        Dim LocalDescription As String, LocalModel As Integer
        Dim DataStructureOrigin As Integer, LocalFrictionValue As Single
        Dim LocalFrictionValueUnits As String, ErrorCode As Integer
        '*****************************************************************
        'Data structure for friction data changed in 4.1 (version 2) as part of multiple databases feature

        DataStructureOrigin = 0
        Offset1 = 1
        SepType = sepTypeEnum.SepTypeComma
        Offset1 = GetFieldPosition(DataLine, (SepType), 3, ErrorCode, 1)
        GetStringData(DataLine, Offset1, SepType, FrictionDataSet, ErrorCode, True)
        If Microsoft.VisualBasic.Len(FrictionDataSet) > 0 Then
            'this is old version.  i think 4.1 shipped with this
            DataStructureOrigin = DataStructureOrigin + 1
        Else
            ' The line is read only when fields 3 and 4 are both empty, as BuildData writes them.
            ' A non-empty field 4 ends the call with nothing added.
            GetStringData(DataLine, Offset1, SepType, FrictionDataSet, ErrorCode, True)
            If Microsoft.VisualBasic.Len(FrictionDataSet) > 0 Then
                Exit Sub
            End If

            ' Field 9 holds the field number of the friction default name, not a count.
            ' NumFrictionDataSets_New receives that field number, and the next call jumps straight
            ' to it.
            Offset1 = GetFieldPosition(DataLine, (SepType), 9, ErrorCode, 1)
            'get the field where the friction data starts
            GetIntegerData(DataLine, Offset1, SepType, NumFrictionDataSets_New, ErrorCode)
            Offset1 = GetFieldPosition(DataLine, (SepType), NumFrictionDataSets_New, ErrorCode, 1)
            'get current friction default data set name for this material
            GetStringData(DataLine, Offset1, SepType, ProposedDataSetDefault, ErrorCode, True)
            GetIntegerData(DataLine, Offset1, SepType, NumFrictionDataSetsToAdd, ErrorCode)
            LocalNumFrictionDataSets = mvarNumFrictionDataSets + NumFrictionDataSetsToAdd
            'resize friction data set related variables
            If NumFrictionDataSetsToAdd > 0 Then
                ' The arrays are first grown to hold every incoming set and are shrunk back after
                ' the loop, because sets whose name already exists are skipped.
                ReDim Preserve mvarFrictionDescription(LocalNumFrictionDataSets)
                ReDim Preserve mvarFrictionModel(LocalNumFrictionDataSets)
                ReDim Preserve mvarFrictionSourceDBIndex(LocalNumFrictionDataSets)
                ReDim Preserve mvarFrictionDataStructureOrigin(LocalNumFrictionDataSets)
                ReDim Preserve mvarFrictionValue(LocalNumFrictionDataSets)
                ReDim Preserve mvarFrictionValueUnits(LocalNumFrictionDataSets)
                For Index = 1 To NumFrictionDataSetsToAdd
                    'Search for Friction data set.
                    GetStringData(DataLine, Offset1, SepType, LocalDescription, ErrorCode, True)
                    'only add Friction data set if it does not already exist
                    If Not SpecificFrictionDataSetExists(LocalDescription) Then
                        ' Names are matched against sets from every source database. The first set
                        ' loaded under a name is kept, and later sets with that name are dropped.
                        mvarNumFrictionDataSets = mvarNumFrictionDataSets + 1
                        'assign new Friction data set with value
                        mvarFrictionDescription(mvarNumFrictionDataSets) = LocalDescription
                        ' Model, value and units are read straight into the new slot, in the order
                        ' BuildData writes them.
                        GetIntegerData(DataLine, Offset1, SepType, mvarFrictionModel(mvarNumFrictionDataSets), ErrorCode)
                        GetSingleData(DataLine, Offset1, SepType, mvarFrictionValue(mvarNumFrictionDataSets), ErrorCode)
                        GetStringData(DataLine, Offset1, SepType, mvarFrictionValueUnits(mvarNumFrictionDataSets), ErrorCode, True)
                        mvarFrictionSourceDBIndex(mvarNumFrictionDataSets) = SourceDBIndex
                        mvarFrictionDataStructureOrigin(mvarNumFrictionDataSets) = DataStructureOrigin
                    Else
                        'skip the fields of the existing data set
                        GetIntegerData(DataLine, Offset1, SepType, LocalModel, ErrorCode)
                        ' These reads only move Offset1 past the skipped set's remaining fields,
                        ' so the next description lines up.
                        GetSingleData(DataLine, Offset1, SepType, LocalFrictionValue, ErrorCode)
                        GetStringData(DataLine, Offset1, SepType, LocalFrictionValueUnits, ErrorCode, True)
                    End If
                Next Index
                'redim variables
                ReDim Preserve mvarFrictionDescription(mvarNumFrictionDataSets)
                ReDim Preserve mvarFrictionModel(mvarNumFrictionDataSets)
                ReDim Preserve mvarFrictionSourceDBIndex(mvarNumFrictionDataSets)
                ReDim Preserve mvarFrictionDataStructureOrigin(mvarNumFrictionDataSets)
                ReDim Preserve mvarFrictionValue(mvarNumFrictionDataSets)
                ReDim Preserve mvarFrictionValueUnits(mvarNumFrictionDataSets)
            ElseIf LocalNumFrictionDataSets = 0 Then
                ' With no existing and no incoming sets the arrays are erased, so any indexed
                ' access fails until sets are added again.
                Erase mvarFrictionDescription
                Erase mvarFrictionModel
                Erase mvarFrictionSourceDBIndex
                Erase mvarFrictionDataStructureOrigin
                Erase mvarFrictionValue
                Erase mvarFrictionValueUnits
            End If
            ' This runs even when nothing was added, so a material that has sets but a blank
            ' default gets its first set as the default.
            SetFrictionDataSetAsDefault(ProposedDataSetDefault, SourceDBIndex, DataStructureOrigin)

            If Microsoft.VisualBasic.Len(DataLine) > 0 Then
                For SizeIndex = 1 To mvarNumSizes
                    With mvarPipeSize(SizeIndex)
                        ' Each size parses the same line and keeps its own friction sets.
                        .AddFrictionModels(DataLine, SourceDBIndex)
                    End With
                Next SizeIndex
            End If
        End If

    End Sub
    ''' <summary>
    ''' Starts a material with no sizes and no friction or insulation sets. It has five physical
    ''' properties (indexes 0 to 4), each with fit type 1, five zero constants and units "None". The
    ''' friction and insulation arrays are not allocated here, so indexed reads fail until the first
    ''' Add call.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        '*****************************************************************
        Dim Index As Integer, index1 As Integer
        '*****************************************************************
        'Initialize to no data
        'Initialize the size arrays for PipeSize
        If EXE_Mode Then On Error Resume Next
        mvarNumSizes = 0
        ReDim mvarPipeSize(1)
        ' Slot 1 holds an object although mvarNumSizes is 0, and AddNewSize replaces it when the
        ' first size is added. Size slots are 1-based and slot 0 is never used.
        mvarPipeSize(1) = New CPipeSize

        'Initialize the arrays for Friction
        mvarNumFrictionDataSets = 0
        mvarNumInsulationDateSets = 0
        mvarFrictionDataSetDefault = ""
        mvarInsulationDataSetDefault = ""
        'Initialize the physical properties arrays
        MSTSourceDBIndex = -1
        ReDim mvarCurveFitType(4)
        ReDim mvarNumCurveFitConsts(4)
        ReDim mvarPropertyUnits(4)
        TemperatureUnits = "None"
        'max and min temp range for properties in this material
        MaxTemp = 0
        MinTemp = 0
        ' This is the highest property index, not the count: properties run from 0 to 4.
        mvarNumPhysicalPropertyTypes = 4
        For Index = 0 To 4
            mvarCurveFitType(Index) = 1
            mvarNumCurveFitConsts(Index) = 5
            ' Each pass re-creates the whole array without Preserve. After the last pass it is 0
            ' to 4 by 0 to 4, which limits every property to five constants.
            ReDim mvarCurveFitConstant(Index, mvarNumCurveFitConsts(Index) - 1)
            For index1 = 0 To mvarNumCurveFitConsts(Index) - 1
                mvarCurveFitConstant(Index, index1) = 0
            Next index1
            mvarPropertyUnits(Index) = "None"
        Next Index
        Geometry = 0
        ' BuildData writes both versions, ahead of the insulation block and the physical property
        ' block.
        mvarInsulationVersion = 1
        mvarPhysPropVersion = 2

    End Sub

    Public Sub New()
        '*****************************************************************
        'see class_initialize_Renamed
        '*****************************************************************
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Stores the thickness in feet for one set. Unknown units give 0 feet. Example: a factor of
    ''' 0.5 from Convert_To_Feet turns a thickness of 3 into 1.5.
    ''' </summary>
    Private Function SetInsulationThickness(ByRef Index As Integer)
        If UnitsExist(mvarInsulationThicknessUnits(Index)) Then
            mvarInsulationThicknessFeet(Index) = mvarInsulationThickness(Index) * Convert_To_Feet(mvarInsulationThicknessUnits(Index))
        Else
            mvarInsulationThicknessFeet(Index) = 0
        End If
    End Function

    ''' <summary>
    ''' True only when the property has constants and PolyDataExists accepts them. A count of 0
    ''' gives False without calling it.
    ''' </summary>
    Public Function DataExists(ByRef DataType As Integer) As Boolean
        '*****************************************************************
        Dim index1 As Integer, success As Boolean
        Dim PolyConstants() As Single
        '*****************************************************************
        If mvarNumCurveFitConsts(DataType) = 0 Then
            DataExists = False
        Else
            ' Copies the property's row into a 0-based one-dimensional array, the form
            ' PolyDataExists is called with.
            ReDim PolyConstants(mvarNumCurveFitConsts(DataType) - 1)
            For index1 = 0 To mvarNumCurveFitConsts(DataType) - 1
                PolyConstants(index1) = mvarCurveFitConstant(DataType, index1)
            Next index1
            success = PolyDataExists(mvarNumCurveFitConsts(DataType), PolyConstants)
            DataExists = success
        End If

    End Function

    Private Sub Class_Terminate_Renamed()
        '*****************************************************************
        Dim Index As Integer
        '*****************************************************************
        'Destroy all sub-classes from this material
        If EXE_Mode Then On Error Resume Next
        For Index = 1 To mvarNumSizes
            mvarPipeSize(Index) = Nothing
        Next Index

        DestroyRawDataSet()

    End Sub

    ''' <summary>
    ''' Returns the index of the size with this name, adding it if needed. A new size copies the
    ''' material name and geometry. It receives friction and insulation sets from this material's
    ''' line for every database.
    ''' </summary>
    Public Function AddNewSize(ByRef SizeName As String) As Integer
        '*****************************************************************
        '
        '*****************************************************************
        If EXE_Mode Then On Error Resume Next
        Dim SizeIndexFound As Boolean, BuildDBIndex As Integer, FrictionDataSet As String
        Dim MaterialSizeIndex As Integer
        'See if the size is already in the list
        'set flag to see if size already exists
        SizeIndexFound = False
        ' Names are compared with = here, without the upper-casing that GetSizeIndex uses.
        For MaterialSizeIndex = 1 To mvarNumSizes
            If SizeName = mvarPipeSize(MaterialSizeIndex).Name Then
                SizeIndexFound = True
                'return size index of previously created size collection
                AddNewSize = MaterialSizeIndex
                Exit Function
            End If
        Next MaterialSizeIndex
        If Not SizeIndexFound Then
            'if name not already in list - add name to list
            'Size index of new size collection
            mvarNumSizes = mvarNumSizes + 1
            ReDim Preserve mvarPipeSize(mvarNumSizes)
            mvarPipeSize(mvarNumSizes) = New CPipeSize
            With mvarPipeSize(mvarNumSizes)
                .Name = SizeName
                .MaterialName = mvarName
                .MaterialGeometry = Geometry

                ' add all tables from all databases .. oct 09, 2006
                For BuildDBIndex = 1 To NumDatabases
                    ' Origin -1 passes sets of every origin from that database to the new size.
                    FrictionDataSet = BuildData(BuildDBIndex, -1)
                    If Microsoft.VisualBasic.Len(FrictionDataSet) > 0 Then
                        .AddFrictionModels(FrictionDataSet, BuildDBIndex)
                        .AddInsulationModels(FrictionDataSet, BuildDBIndex)
                    End If
                Next BuildDBIndex
            End With
            'here is the size index of the last size collection added.
            AddNewSize = mvarNumSizes
        End If
    End Function

    ''' <summary>
    ''' Ignores indexes outside 1 to NumSizes. Later sizes move down one slot, and the array shrinks
    ''' to the new count.
    ''' </summary>
    Public Sub DeleteSize(ByRef SizeIndex As Integer)
        '*****************************************************************
        '
        '*****************************************************************
        If EXE_Mode Then On Error Resume Next
        Dim index1 As Integer

        If SizeIndex <= 0 Or SizeIndex > mvarNumSizes Then
            Exit Sub
        End If

        'Delete the desired collection
        mvarPipeSize(SizeIndex) = Nothing

        'Move down the remaining index according to size rows
        For index1 = SizeIndex + 1 To mvarNumSizes
            mvarPipeSize(index1 - 1) = mvarPipeSize(index1)
        Next index1

        mvarNumSizes = mvarNumSizes - 1
        ReDim Preserve mvarPipeSize(mvarNumSizes)

    End Sub

    ''' <summary>
    ''' Writes the material line, then every size line, then every type line, all for one source
    ''' database. The material passes origin 0, the sizes 1 and the types 2, so each level writes
    ''' only its sets of that origin.
    ''' </summary>
    Public Sub PrintAllElements(ByRef FileNum As Integer, ByRef SourceDBIndex As Integer)
        '*****************************************************************
        '
        '*****************************************************************
        If EXE_Mode Then On Error Resume Next
        Dim DataSetForIndividualMSTLine As String
        Dim SizeIndex As Integer, TypeIndex As Integer

        'Call the build data routine to get actual insulation and friction values for the database
        '   passed as parameter
        'This routine calls BuildData for all sizes and types below
        '    this material
        DataSetForIndividualMSTLine = BuildData(SourceDBIndex, 0)
        If Microsoft.VisualBasic.Len(DataSetForIndividualMSTLine) > 0 Then
            PrintLine(FileNum, DataSetForIndividualMSTLine)
        End If
        Dim temPipeSize As CPipeSize
        For SizeIndex = 1 To mvarNumSizes
            'Call the build data routine to get actual insulation and friction values for the database
            '   passed as parameter
            temPipeSize = mvarPipeSize(SizeIndex)
            DataSetForIndividualMSTLine = temPipeSize.BuildData(SourceDBIndex, 1)
            If Microsoft.VisualBasic.Len(DataSetForIndividualMSTLine) > 0 Then
                PrintLine(FileNum, DataSetForIndividualMSTLine)
            End If
            temPipeSize = Nothing
        Next SizeIndex

        'This routine calls BuildData for all types below this size.
        For SizeIndex = 1 To mvarNumSizes
            With mvarPipeSize(SizeIndex)
                For TypeIndex = 1 To .NumTypes
                    DataSetForIndividualMSTLine = .PipeType(TypeIndex).BuildData(SourceDBIndex, 2)
                    If Microsoft.VisualBasic.Len(DataSetForIndividualMSTLine) > 0 Then
                        PrintLine(FileNum, DataSetForIndividualMSTLine)
                    End If
                Next TypeIndex
            End With
        Next SizeIndex

    End Sub

    ''' <summary>
    ''' Case-insensitive lookup using ToUpperAFT on both sides; returns 0 when no size matches.
    ''' SizeName is ByVal, so the caller's string is not changed.
    ''' </summary>
    Public Function GetSizeIndex(ByVal SizeName As String) As Integer
        '*****************************************************************
        '
        '*****************************************************************
        If EXE_Mode Then On Error Resume Next
        Dim index As Integer

        SizeName = ToUpperAFT(SizeName)

        'Return no match found unless size is matched
        GetSizeIndex = 0

        For index = 1 To mvarNumSizes
            If SizeName = ToUpperAFT(mvarPipeSize(index).Name) Then
                GetSizeIndex = index
                Exit Function
            End If
        Next index

    End Function

    ''' <summary>
    ''' Builds one comma-separated line for this material. It holds only the friction and insulation
    ''' sets whose SourceDBIndex equals BuildDBIndex and whose origin equals OriginMST, with -1
    ''' matching any. Returns "" when there is nothing to save, and callers skip empty lines.
    ''' </summary>
    Public Function BuildData(Optional ByRef BuildDBIndex As Integer = -1, Optional ByRef OriginMST As Integer = 0) As String
        '*****************************************************************
        Dim NumInsulationDataSetsSrc As Integer, index As Integer, NumberOfPolyCoeff As Integer, InsulationDataSetsCntr As Integer, FrictionDataSetsCntr As Integer, NumFrictionDataSetsSrc As Integer, tempstr As String
        If EXE_Mode Then On Error Resume Next

        '*****************************************************************
        'Build data line for this object and return it
        NumFrictionDataSetsSrc = NumFrictionDataSets(BuildDBIndex, OriginMST)
        NumInsulationDataSetsSrc = NumInsulationDataSets(BuildDBIndex, OriginMST)
        'Anything to save for this material?
        If NumFrictionDataSetsSrc = 0 And Not FrictionDataSetDefaultSetByUser And NumInsulationDataSetsSrc = 0 And Not InsulationDataSetDefaultSetByUser Then
            BuildData = ""
            Exit Function
        End If

        'Delimiter used for writting comma separated values to file
        Dim SepType As sepTypeEnum, DelimeterChar As String

        SepType = sepTypeEnum.SepTypeComma
        DelimeterChar = GetSepTypeCharacter(SepType)

        'Put all the non array variables in the CSV string
        tempstr = ToSTR(Geometry)
        tempstr = tempstr & DelimeterChar & mvarName

        ' Six delimiters leave fields 3 to 8 empty. The readers only parse a line whose fields 3
        ' and 4 are empty, and they expect field 9 to come next.
        tempstr = tempstr & New String(DelimeterChar, 6)
        ' Field 9 holds the field number of the friction default. AddFrictionModels and
        ' InsulationDataSetStartField jump to it.
        tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(MSTFrictionDataField(Geometry)))

        Select Case Geometry
            Case 0
            Case Else
                ' Readers jump to the field number stored in field 9, so that number must point at
                ' the default name that follows these padding fields.
                tempstr = tempstr & New String(DelimeterChar, 4) 'extra delimiters needed
        End Select

        tempstr = tempstr & DelimeterChar & CDecimalWrite(FrictionDataSetDefault) 'mvarFrictionDataSetDefault

        tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(NumFrictionDataSetsSrc))

        For FrictionDataSetsCntr = 1 To mvarNumFrictionDataSets
            'Only write the data sets of the requested database and origin (-1 means any).
            If (mvarFrictionSourceDBIndex(FrictionDataSetsCntr) = BuildDBIndex Or BuildDBIndex = -1) And (mvarFrictionDataStructureOrigin(FrictionDataSetsCntr) = OriginMST Or OriginMST = -1) Then

                tempstr = tempstr & DelimeterChar & mvarFrictionDescription(FrictionDataSetsCntr)

                tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(mvarFrictionModel(FrictionDataSetsCntr)))
                tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(mvarFrictionValue(FrictionDataSetsCntr)))
                tempstr = tempstr & DelimeterChar & mvarFrictionValueUnits(FrictionDataSetsCntr)

            End If

        Next FrictionDataSetsCntr
        ' The insulation block starts with its version, which AddInsulationModels reads and
        ' discards.
        tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(mvarInsulationVersion))
        'Output Insulation data
        tempstr = tempstr & DelimeterChar & CDecimalWrite(InsulationDataSetDefault) 'mvarInsulationDataSetDefault
        tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(NumInsulationDataSetsSrc))

        For InsulationDataSetsCntr = 1 To mvarNumInsulationDateSets
            'Only write the data sets of the requested database and origin (-1 means any).
            If (mvarInsulationSourceDBIndex(InsulationDataSetsCntr) = BuildDBIndex Or BuildDBIndex = -1) And (mvarInsulationDataStructureOrigin(InsulationDataSetsCntr) = OriginMST Or OriginMST = -1) Then

                tempstr = tempstr & DelimeterChar & mvarInsulationDescription(InsulationDataSetsCntr)

                tempstr = tempstr & DelimeterChar & mvarInsulationDatabase(InsulationDataSetsCntr)
                tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(mvarInsulationThickness(InsulationDataSetsCntr)))
                tempstr = tempstr & DelimeterChar & mvarInsulationThicknessUnits(InsulationDataSetsCntr)

            End If

        Next InsulationDataSetsCntr
        'Output physical properties.
        tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(mvarPhysPropVersion))
        tempstr = tempstr & DelimeterChar & TemperatureUnits 'TempUnits
        tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(MaxTemp))

        tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(MinTemp))
        ' This is the number of property blocks. ParsePhysicalProperties reads it but always loops
        ' over exactly five.
        tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(5))

        For index = 0 To 4
            ' The property index is written for each block, but the reader ignores it and takes
            ' blocks in the order 0 to 4.
            tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(index))

            tempstr = tempstr & DelimeterChar & PropertyUnits(index)
            tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(CurveFitType(index)))
            tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(NumCurveFitConsts(index)))
            'Output list of polynomial coefficients
            For NumberOfPolyCoeff = 0 To NumCurveFitConsts(index) - 1
                ' Exactly NumCurveFitConsts values follow, which is how the reader finds the next
                ' block.
                tempstr = tempstr & DelimeterChar & CDecimalWrite(ToSTR(mvarCurveFitConstant(index, NumberOfPolyCoeff)))
            Next NumberOfPolyCoeff
        Next index
        ' Without a raw data object the count is forced to 0, so nothing is called on Nothing
        ' below.
        If mvarRawDataSet Is Nothing Then
            mvarNumRawDataSets = 0
        End If

        ' The raw data count and data come last. ParsePhysicalProperties reads them right after
        ' the fifth property.
        tempstr = tempstr & "," & CDecimalWrite(ToSTR(mvarNumRawDataSets))
        If mvarNumRawDataSets > 0 Then
            tempstr = tempstr & "," & mvarRawDataSet.BuildDataSetData(True)
        End If

        BuildData = tempstr

    End Function

    ''' <summary>
    ''' Removes the named size. With SourceDBIndex -1 the size and all its types are removed.
    ''' Otherwise types are removed for that source database, and the size itself stays when its
    ''' MSTSourceDBIndex differs; the result is then False.
    ''' </summary>
    Public Function RemoveSize(ByRef SizeName As String, Optional ByRef SourceDBIndex As Integer = -1) As Boolean

        '*****************************************************************
        '
        Dim success As Boolean, SizeIndex As Integer, Index As Integer
        Dim flag As Boolean
        '*****************************************************************
        'Logic is - Assume size will be entirely removed and look for instances in which we need to NOT remove the entire size.
        '*****************************************************************
        'Remove size only if not used by database SourceDBIndex
        RemoveSize = False

        'see if the size is an existing one
        success = False
        For SizeIndex = 1 To mvarNumSizes
            If SizeName = mvarPipeSize(SizeIndex).Name Then success = True : Exit For
        Next SizeIndex
        If Not success Then
            'size not found
            Exit Function
        End If

        If SourceDBIndex = -1 Then
            'no source required to delete size
            flag = False
        ElseIf mvarPipeSize(SizeIndex).MSTSourceDBIndex <> SourceDBIndex Then
            'size does not belong to source DBIndex
            flag = True
        End If

        With mvarPipeSize(SizeIndex)
            ' Walking backward keeps the remaining type indexes valid if a removal shifts later
            ' entries down.
            For Index = .NumTypes To 1 Step -1
                success = .RemoveType(.PipeType(Index).Name, SourceDBIndex)
            Next Index
        End With

        If flag Then
            'size not used
            Exit Function
        End If

        'Move down the CPipeSize rows
        For Index = SizeIndex To mvarNumSizes - 1
            mvarPipeSize(Index) = mvarPipeSize(Index + 1)
        Next Index

        ' After the shift the last slot still refers to a moved size, so it is released before the
        ' array shrinks.
        mvarPipeSize(mvarNumSizes) = Nothing
        mvarNumSizes = mvarNumSizes - 1
        ReDim Preserve mvarPipeSize(mvarNumSizes)
        RemoveSize = True


    End Function

    Private Function ThisSourceMST() As Integer
        ThisSourceMST = 0
    End Function

    ''' <summary>
    ''' Copies temperature units, limits and all five fits from another material. Friction,
    ''' insulation and sizes are not touched.
    ''' </summary>
    Public Sub CopyMeFromPhysicalProperties(ByRef OtherMaterialObj As CPipeMaterial)
        Dim Index1 As Integer, index2 As Integer
        If EXE_Mode Then On Error Resume Next

        With OtherMaterialObj
            TemperatureUnits = .TemperatureUnits
            MaxTemp = .MaxTemp
            MinTemp = .MinTemp
            For index2 = 0 To 4
                PropertyUnits(index2) = .PropertyUnits(index2)
                CurveFitType(index2) = .CurveFitType(index2)
                ' The count is copied before the constants, because the CurveFitConstant setter
                ' only stores the given value for indexes below NumCurveFitConsts.
                NumCurveFitConsts(index2) = .NumCurveFitConsts(index2)
                For Index1 = 0 To NumCurveFitConsts(index2) - 1
                    CurveFitConstant(index2, Index1) = .CurveFitConstant(index2, Index1)
                Next Index1
            Next index2
        End With
    End Sub

    ''' <summary>
    ''' Reads the physical property block of a database line and merges it into this material. Each
    ''' of the five properties is replaced only when the import does not lose data the material
    ''' already has. The raw data set is then replaced or dropped.
    ''' </summary>
    Public Sub ParsePhysicalProperties(ByRef DataLine As String, ByRef SourceDBIndex As Integer)
        '*****************************************************************
        Dim Index As Integer, Offset1 As Integer, NumberOfPolyCoeff As Integer, index1 As Integer, PhysicalPropertyType As Integer, CurveFitConstant() As Single, CurveFitType As Integer, NumCurveFitConsts As Integer, PhysPropUnit As String, SepType As sepTypeEnum, VersionNumber As Integer, ErrorCode As Integer
        '*****************************************************************

        'Physical Properties - old version had 6 new version has 7.7 data version 1 = old version of insulation data structure version 2 = insulation data structure convered with common setting defaults.

        Offset1 = 1

        SepType = sepTypeEnum.SepTypeComma

        'Global properties (temperature units and limits apply to all properties)
        Offset1 = GetFieldPosition(DataLine, (SepType), 3, ErrorCode, 1)
        GetStringData(DataLine, Offset1, SepType, PhysPropUnit, ErrorCode, True)

        ' A non-empty field 3 or field 4 marks a line in another layout, and this parser leaves
        ' such lines alone.
        If Microsoft.VisualBasic.Len(PhysPropUnit) > 0 Then
            Exit Sub
        End If

        GetStringData(DataLine, Offset1, SepType, PhysPropUnit, ErrorCode, True)

        If Microsoft.VisualBasic.Len(PhysPropUnit) > 0 Then
            Exit Sub
        End If

        Offset1 = GetFieldPosition(DataLine, (SepType), PhysicalPropertyStartField(DataLine), ErrorCode, 1)

        ' When the computed start lies at or past the end of the line, there is no property block
        ' to read and nothing changes.
        If Offset1 >= Microsoft.VisualBasic.Len(DataLine) Then Exit Sub

        GetIntegerData(DataLine, Offset1, SepType, VersionNumber, ErrorCode)
        GetStringData(DataLine, Offset1, SepType, TemperatureUnits, ErrorCode, True)
        GetSingleData(DataLine, Offset1, SepType, MaxTemp, ErrorCode)
        GetSingleData(DataLine, Offset1, SepType, MinTemp, ErrorCode)

        ' BuildData writes 5 here. The loop below always reads five properties regardless, and
        ' this variable is reused later for the raw data count.
        GetIntegerData(DataLine, Offset1, SepType, NumberOfPolyCoeff, ErrorCode)

        'Get data for all physical properties
        For PhysicalPropertyType = 0 To 4
            'Get data for this physical property
            GetIntegerData(DataLine, Offset1, SepType, Index, ErrorCode)
            ' The integer just read is the property index that BuildData writes. It is not used,
            ' so the properties must appear in the order 0 to 4.
            GetStringData(DataLine, Offset1, SepType, PhysPropUnit, ErrorCode, True)
            GetIntegerData(DataLine, Offset1, SepType, CurveFitType, ErrorCode)
            GetIntegerData(DataLine, Offset1, SepType, NumCurveFitConsts, ErrorCode)

            If NumCurveFitConsts > 0 Then
                ReDim CurveFitConstant(NumCurveFitConsts - 1)
            Else
                ' With no constants the buffer still gets slots, so the CurveFitConstant(0) test
                ' below has an element to read. That slot stays 0.
                ReDim CurveFitConstant(1)
            End If

            For index1 = 0 To NumCurveFitConsts - 1
                GetSingleData(DataLine, Offset1, SepType, CurveFitConstant(index1), ErrorCode)
            Next index1

            'physical category units already exist. overlay with imported units only if new imports are not blank.
            If Not UnitsExist(PhysPropUnit) And UnitsExist(mvarPropertyUnits(PhysicalPropertyType)) Then
                ' Imported units that are blank or unknown do not replace units already set, and
                ' the whole property is then kept as it was.
                GoTo NextPhysicalProperty
            End If

            ' An import without constants never clears constants already present.
            If NumCurveFitConsts = 0 And mvarNumCurveFitConsts(PhysicalPropertyType) > 0 Then
                GoTo NextPhysicalProperty
            End If

            ' An import whose first constant is 0 does not replace a fit whose first constant is
            ' non-zero.
            If CurveFitConstant(0) = 0 And mvarCurveFitConstant(PhysicalPropertyType, 0) <> 0 Then
                GoTo NextPhysicalProperty
            End If

            ' Only when none of the three keep rules applies is the property replaced as a whole:
            ' units, fit type, count and constants.
            mvarPropertyUnits(PhysicalPropertyType) = PhysPropUnit
            'new information. write over whatever is old in the object
            mvarCurveFitType(PhysicalPropertyType) = CurveFitType
            mvarNumCurveFitConsts(PhysicalPropertyType) = NumCurveFitConsts
            For index1 = 0 To NumCurveFitConsts - 1
                mvarCurveFitConstant(PhysicalPropertyType, index1) = CurveFitConstant(index1)
            Next index1
NextPhysicalProperty:
        Next PhysicalPropertyType

        GetIntegerData(DataLine, Offset1, SepType, NumberOfPolyCoeff, ErrorCode)

        ' The field after the five properties is the raw data set count. A read error or a count
        ' of 0 drops any raw data set held before.
        If (ErrorCode = 0) And (NumberOfPolyCoeff > 0) Then
            mvarNumRawDataSets = NumberOfPolyCoeff
            mvarRawDataSet = Nothing
            mvarRawDataSet = New CRawDataSet
            ' ParseDataSetData continues from Offset1, the field after the count.
            mvarRawDataSet.ParseDataSetData(DataLine, Offset1, True)
        Else
            mvarNumRawDataSets = 0
            mvarRawDataSet = Nothing
        End If

    End Sub

    ''' <summary>
    ''' The count becomes 1 so BuildData writes the raw data.
    ''' </summary>
    Public Sub CreateRawDataSet(ByRef LocalRawDataObj As CRawDataSet)
        '*****************************************************************
        '*****************************************************************
        mvarRawDataSet = Nothing
        mvarRawDataSet = New CRawDataSet
        mvarRawDataSet.CopyMeFrom(LocalRawDataObj)
        mvarNumRawDataSets = 1

    End Sub

    ''' <summary>
    ''' A count of 0 makes BuildData write a zero raw count and no raw data.
    ''' </summary>
    Public Sub DestroyRawDataSet()
        '*****************************************************************
        '*****************************************************************
        mvarRawDataSet = Nothing
        mvarNumRawDataSets = 0

    End Sub

    ''' <summary>
    ''' Finds the field right after the friction block, which is where the insulation block begins.
    ''' Despite the variable names, field 9 holds the field number of the friction default name. The
    ''' friction set count follows that name, and each friction set takes four fields: description,
    ''' model, value and units.
    ''' </summary>
    Private Function InsulationDataSetStartField(ByRef DataLine As String) As Integer
        '*****************************************************************
        '*****************************************************************
        Dim Offset1 As Integer, InsulationDataSet As String, NumInsulationDataSet As Integer, SepType As sepTypeEnum, OffsetOfNumInsulationDataSet As Integer, ErrorCode As Integer

        SepType = sepTypeEnum.SepTypeComma

        'Get the start field of Insulation data
        Offset1 = 1

        'The field position of the insulation data is stored in field 9 of the data line
        Offset1 = GetFieldPosition(DataLine, (SepType), 9, ErrorCode, 1)
        GetIntegerData(DataLine, Offset1, SepType, OffsetOfNumInsulationDataSet, ErrorCode)

        Offset1 = GetFieldPosition(DataLine, (SepType), OffsetOfNumInsulationDataSet, ErrorCode, 1)
        'NumInsulationDataSet = Number of insulation data sets for assigned class.
        GetStringData(DataLine, Offset1, SepType, InsulationDataSet, ErrorCode, True)
        ' Example: if field 9 holds 12 and the count read here is 3, the result is 12 + 2 + 3 * 4
        ' = 26. That is the field where BuildData writes the insulation version.
        GetIntegerData(DataLine, Offset1, SepType, NumInsulationDataSet, ErrorCode)

        'The absolute offset or start for the next data structure
        '   (insulation data advances 4 param fields -
        '   Insdesc,database,thick,thickunits
        '   for each Insulation data set in a row.
        'Add 2 additional fields. 1 is name of the data structure
        '   the other is the number of times the data structure repeats
        '   within this data line.
        InsulationDataSetStartField = OffsetOfNumInsulationDataSet + 2 + NumInsulationDataSet * 4

    End Function

    ''' <summary>
    ''' Unlisted indexes return 0.
    ''' </summary>
    Public Function PhysicalPropertyUnitFamily(ByRef propertyIndex As Integer) As Integer
        Select Case propertyIndex
            Case ePropertyTypes.TDependentProperty_Viscosity   ' Viscosity 
                PhysicalPropertyUnitFamily = 8
            Case ePropertyTypes.TDependentProperty_Density   ' Density
                PhysicalPropertyUnitFamily = 15
            Case ePropertyTypes.TDependentProperty_ThermalExp      ' Thermal Expansion
                PhysicalPropertyUnitFamily = 16
            Case ePropertyTypes.TDependentProperty_HeatCapacity   ' Heat Capacity
                PhysicalPropertyUnitFamily = 6
            Case ePropertyTypes.TDependentProperty_Conductivity    ' Thermal Conductivity
                PhysicalPropertyUnitFamily = -1
        End Select
    End Function

    ''' <summary>
    ''' With WithDatabaseName, the search compares against the description followed by the database
    ''' name in parentheses.
    ''' </summary>
    Private Function InsulationDataSetIndex(ByRef InsulationDataSet As String, Optional ByRef SourceDBIndex As Integer = -1, Optional ByRef WithDatabaseName As Boolean = False) As Integer
        '*****************************************************************
        'Returns the index of the insulation data set, 0 if not found.
        '*****************************************************************

        Dim DataSet As Integer, DataSetIndexFound As Integer, DatabaseNameSuffix As String

        DataSetIndexFound = 0
        DatabaseNameSuffix = ""
        For DataSet = 1 To mvarNumInsulationDateSets
            If mvarInsulationSourceDBIndex(DataSet) = SourceDBIndex Or SourceDBIndex < 0 Then 'find data regardless of origin
                If WithDatabaseName Then
                    DatabaseNameSuffix = CStr(InsulationDatabaseNameAppend(DataSet))
                End If
                ' Example: description "A" with database "B" matches "A (B)".
                If mvarInsulationDescription(DataSet) & DatabaseNameSuffix = InsulationDataSet Then
                    DataSetIndexFound = DataSet
                    Exit For
                End If
            End If
        Next DataSet
        InsulationDataSetIndex = DataSetIndexFound

    End Function

    ''' <summary>
    ''' Adds insulation sets from a database line to this material and then to every size. The rules
    ''' match AddFrictionModels: only lines with empty fields 3 and 4 are read, names already
    ''' present in any source database are skipped, and SetInsulationDataSetAsDefault chooses the
    ''' default.
    ''' </summary>
    Public Sub AddInsulationModels(ByRef DataLine As String, ByRef SourceDBIndex As Integer)
        '*****************************************************************
        Dim NumInsulationDataSets_New As Integer, NumInsulationDataSetsToAdd As Integer, LocalNumInsulationDataSets As Integer, Offset1 As Integer, ProposedDataSetDefault As String, SizeIndex As Integer, InsulationDataSet As String, SepType As sepTypeEnum, InsulationDataSetStartField1 As Integer, Index As Integer, LocalDescription As String, LocalInsulationDatabase As String, LocalInsulationThickness As Single, LocalInsulationThicknessUnits As String, DataStructureOrigin As Integer, ErrorCode As Integer
        '*****************************************************************
        'Insulation data structure changed in 4.1 (version 2) as part of multiple databases feature
        DataStructureOrigin = 0
        Offset1 = 1
        SepType = sepTypeEnum.SepTypeComma
        Offset1 = GetFieldPosition(DataLine, (SepType), 3, ErrorCode, 1)
        GetStringData(DataLine, Offset1, SepType, InsulationDataSet, ErrorCode, True)
        If Microsoft.VisualBasic.Len(InsulationDataSet) > 0 Then
            'this is old version.  i think 4.1 shipped with this
            DataStructureOrigin = DataStructureOrigin + 1
        Else
            GetStringData(DataLine, Offset1, SepType, InsulationDataSet, ErrorCode, True)
            If Microsoft.VisualBasic.Len(InsulationDataSet) > 0 Then
                Exit Sub
            End If

            InsulationDataSetStartField1 = InsulationDataSetStartField(DataLine)
            ' The start field holds the insulation version. It is read into
            ' NumInsulationDataSets_New only to step past it, and the default name and set count
            ' follow.
            Offset1 = GetFieldPosition(DataLine, (SepType), InsulationDataSetStartField1, ErrorCode, 1)
            'get current Insulation default data set name for this material
            GetIntegerData(DataLine, Offset1, SepType, NumInsulationDataSets_New, ErrorCode)
            GetStringData(DataLine, Offset1, SepType, ProposedDataSetDefault, ErrorCode, True)
            GetIntegerData(DataLine, Offset1, SepType, NumInsulationDataSetsToAdd, ErrorCode)
            LocalNumInsulationDataSets = mvarNumInsulationDateSets + NumInsulationDataSetsToAdd
            'resize Insulation data set related variables
            If NumInsulationDataSetsToAdd > 0 Then
                ' Grown to hold every incoming set and shrunk after the loop, since duplicates are
                ' skipped.
                ReDim Preserve mvarInsulationDescription(LocalNumInsulationDataSets)
                ReDim Preserve mvarInsulationDatabase(LocalNumInsulationDataSets)
                ReDim Preserve mvarInsulationSourceDBIndex(LocalNumInsulationDataSets)
                ReDim Preserve mvarInsulationDataStructureOrigin(LocalNumInsulationDataSets)
                ReDim Preserve mvarInsulationThickness(LocalNumInsulationDataSets)
                ReDim Preserve mvarInsulationThicknessUnits(LocalNumInsulationDataSets)
                ReDim Preserve mvarInsulationThicknessFeet(LocalNumInsulationDataSets)
                For Index = 1 To NumInsulationDataSetsToAdd
                    'Search for Insulation data set.
                    GetStringData(DataLine, Offset1, SepType, LocalDescription, ErrorCode, True)
                    'only add Insulation data set if it does not already exist
                    If Not SpecificInsulationDataSetExists(LocalDescription) Then
                        mvarNumInsulationDateSets = mvarNumInsulationDateSets + 1
                        'assign new Insulation data set with value
                        mvarInsulationDescription(mvarNumInsulationDateSets) = LocalDescription
                        GetStringData(DataLine, Offset1, SepType, mvarInsulationDatabase(mvarNumInsulationDateSets), ErrorCode, True)
                        GetSingleData(DataLine, Offset1, SepType, mvarInsulationThickness(mvarNumInsulationDateSets), ErrorCode)
                        GetStringData(DataLine, Offset1, SepType, mvarInsulationThicknessUnits(mvarNumInsulationDateSets), ErrorCode, True)
                        mvarInsulationSourceDBIndex(mvarNumInsulationDateSets) = SourceDBIndex
                        mvarInsulationDataStructureOrigin(mvarNumInsulationDateSets) = DataStructureOrigin
                        ' The units must be read before this call, because the thickness in feet
                        ' is derived from the thickness and the units.
                        SetInsulationThickness(mvarNumInsulationDateSets)
                    Else
                        'skip the fields of the existing data set
                        GetStringData(DataLine, Offset1, SepType, LocalInsulationDatabase, ErrorCode, True)
                        ' These reads only move Offset1 past the skipped set's remaining fields.
                        GetSingleData(DataLine, Offset1, SepType, LocalInsulationThickness, ErrorCode)
                        GetStringData(DataLine, Offset1, SepType, LocalInsulationThicknessUnits, ErrorCode, True)
                    End If
                Next Index
                'redim variables
                ReDim Preserve mvarInsulationDescription(mvarNumInsulationDateSets)
                ReDim Preserve mvarInsulationDatabase(mvarNumInsulationDateSets)
                ReDim Preserve mvarInsulationSourceDBIndex(mvarNumInsulationDateSets)
                ReDim Preserve mvarInsulationDataStructureOrigin(mvarNumInsulationDateSets)
                ReDim Preserve mvarInsulationThickness(mvarNumInsulationDateSets)
                ReDim Preserve mvarInsulationThicknessUnits(mvarNumInsulationDateSets)
                ReDim Preserve mvarInsulationThicknessFeet(mvarNumInsulationDateSets)
            ElseIf LocalNumInsulationDataSets = 0 Then
                Erase mvarInsulationDescription
                Erase mvarInsulationDatabase
                Erase mvarInsulationSourceDBIndex
                Erase mvarInsulationDataStructureOrigin
                Erase mvarInsulationThickness
                Erase mvarInsulationThicknessUnits
                Erase mvarInsulationThicknessFeet
            End If

            ' This runs even when nothing was added, so a blank default falls to the first set in
            ' the list.
            SetInsulationDataSetAsDefault(ProposedDataSetDefault, SourceDBIndex, DataStructureOrigin)

            'END OF LOGIC TO ADD INSULATION.

            If Microsoft.VisualBasic.Len(DataLine) > 0 Then
                For SizeIndex = 1 To mvarNumSizes
                    With mvarPipeSize(SizeIndex)
                        .AddInsulationModels(DataLine, SourceDBIndex)
                    End With
                Next SizeIndex
            End If
        End If

    End Sub

    ''' <summary>
    ''' Finds the field where the physical property block starts. The insulation block begins with a
    ''' version, a default name and a count, followed by four fields per insulation set.
    ''' </summary>
    Private Function PhysicalPropertyStartField(ByRef DataLine As String) As Integer
        '*****************************************************************
        '*****************************************************************
        Dim Offset1 As Integer, Version As String, NumberOfInsulationDataSets As Integer, SepType As sepTypeEnum, StartOfInsulationDataSet As Integer, ErrorCode As Integer

        Offset1 = 1
        SepType = sepTypeEnum.SepTypeComma
        StartOfInsulationDataSet = InsulationDataSetStartField(DataLine)
        'Insulation data set structure - 4 fields & 1 Insulation data structure header.
        Offset1 = GetFieldPosition(DataLine, (SepType), StartOfInsulationDataSet, ErrorCode, 1)
        'data version
        'physical property version

        GetStringData(DataLine, Offset1, SepType, Version, ErrorCode, True)

        GetStringData(DataLine, Offset1, SepType, Version, ErrorCode, True)

        ' The two string reads above step past the insulation version and default name, so this
        ' integer is the insulation set count.
        GetIntegerData(DataLine, Offset1, SepType, NumberOfInsulationDataSets, ErrorCode)

        PhysicalPropertyStartField = InsulationDataSetStartField(DataLine)

        ' Example: with the insulation block at field 26 and 2 insulation sets, 26 + 3 + 2 * 4 =
        ' 37, the field of the physical property version.
        PhysicalPropertyStartField = PhysicalPropertyStartField + 3 + NumberOfInsulationDataSets * 4

    End Function

    Public Function InsulationDatabaseNameAppend(ByRef Index As Integer)

        InsulationDatabaseNameAppend = " (" & mvarInsulationDatabase(Index) & ")"

    End Function
End Class
