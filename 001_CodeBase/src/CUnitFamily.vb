''' <summary>
''' Unit types are stored 1-based in mvarUnitType, sorted by ToUpperAFT of the name, with slot 0
''' unused. Each mvarDefaultUnitIndex entry points into that array for unit system 0, 1 or 2. A
''' value of 0 means no default is set.
''' </summary>
Friend Class CUnitFamily
    'Holds one set of units, e.g. Velocity units (m/s, ft/s)
    Public FamilyName As String 'unit family name
    Public FamilyStatus As Integer 'Normal=0, Customized=1
    Private mvarNumUnits As Integer 'number of units in the family
    Public BaseUnit As String 'base unit for the unit family
    Private mvarDefaultUnitIndex(2) As Integer 'default units index for metric, english and custom unit system
    Private mvarNewUnitTypeIndex As Integer 'temp index of a newly added uit type
    Private mvarUnitType() As CUnitType 'Holds all unit types

    Public Sub AddUnitType(ByRef UnitName As String, ByRef UnitSystem As Integer, Optional ByRef UnitStatus As Integer = 1, Optional ByRef UnitDescription As String = "", Optional ByRef UnitSource As Integer = 0)
        Dim i As Integer

        'add a new unit type to the unit family array
        If EXE_Mode = True Then On Error Resume Next
        ' A name already in the family is ignored, and mvarNewUnitTypeIndex keeps the value from
        ' the previous add.
        For i = 1 To mvarNumUnits
            If mvarUnitType(i).Name = UnitName Then Exit Sub 'existing unit name
        Next i

        'increase the number of units
        mvarNumUnits = mvarNumUnits + 1
        ReDim Preserve mvarUnitType(mvarNumUnits)

        'put the new unit in alphabetical order
        mvarNewUnitTypeIndex = 1
        ' This is an insertion step. It walks down from the old last entry and moves each entry
        ' that sorts after the new name up one slot. For A, C, D plus B, D goes to slot 4, C to
        ' slot 3 and B lands at slot 2.
        For i = mvarNumUnits - 1 To 1 Step -1
            If ToUpperAFT(mvarUnitType(i).Name) <= ToUpperAFT(UnitName) Then
                mvarNewUnitTypeIndex = i + 1
                Exit For
            Else
                mvarUnitType(i + 1) = mvarUnitType(i)
                mvarUnitType(i) = Nothing
            End If
        Next i
        mvarUnitType(mvarNewUnitTypeIndex) = New CUnitType
        mvarUnitType(mvarNewUnitTypeIndex).Name = UnitName
        mvarUnitType(mvarNewUnitTypeIndex).UnitSystem = UnitSystem
        mvarUnitType(mvarNewUnitTypeIndex).Status = UnitStatus
        mvarUnitType(mvarNewUnitTypeIndex).Description = UnitDescription
        mvarUnitType(mvarNewUnitTypeIndex).Source = UnitSource

        'adjust the index pointer
        For i = 0 To 2
            If mvarDefaultUnitIndex(i) >= mvarNewUnitTypeIndex Then
                mvarDefaultUnitIndex(i) = mvarDefaultUnitIndex(i) + 1
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Units are re-added one at a time through AddUnitType, so the copy is sorted again and its
    ''' indexes can differ from the source family. The conversion fields must be written through
    ''' mvarNewUnitTypeIndex right after each add.
    ''' </summary>
    Public Sub CopyMeFrom(ByRef OtherUnitFamily As CUnitFamily)
        Dim i As Integer
        If EXE_Mode = True Then On Error Resume Next
        'remove all unit types
        For i = 1 To mvarNumUnits
            mvarUnitType(i) = Nothing
        Next i
        mvarNumUnits = 0
        With OtherUnitFamily
            'add the unit types from the other unit family to the unit family
            Me.FamilyName = .FamilyName
            Me.FamilyStatus = .FamilyStatus
            For i = 1 To .NumUnits
                With .UnitType(i)
                    Me.AddUnitType(.Name, .UnitSystem, .Status, .Description, .Source)
                    mvarUnitType(mvarNewUnitTypeIndex).ConvertAdd = .ConvertAdd
                    mvarUnitType(mvarNewUnitTypeIndex).ConvertMultiply = .ConvertMultiply
                    mvarUnitType(mvarNewUnitTypeIndex).UsesOffset = .UsesOffset
                    mvarUnitType(mvarNewUnitTypeIndex).IsAbsloute = .IsAbsloute
                    mvarUnitType(mvarNewUnitTypeIndex).AlternateUnit = .AlternateUnit
                End With
            Next i
            Me.BaseUnit = .BaseUnit
            'set the default units
            For i = 0 To 2
                ' Defaults are matched by name rather than copied by index, because positions can
                ' differ. If the source has no default, its DefaultUnits gives its first unit or
                ' "None". A name not found here gives 0.
                mvarDefaultUnitIndex(i) = Me.GetCustomIndex(.DefaultUnits(i))
            Next i
        End With
    End Sub

    ''' <summary>
    ''' UnitSystem is untyped and used directly as an array index, so it must be 0, 1 or 2. Without
    ''' a set default this falls back to the first unit in sort order, and to the text "None" for an
    ''' empty family.
    ''' </summary>
    Default Public ReadOnly Property DefaultUnits(ByVal UnitSystem) As String
        Get
            '0 = metric/SI units, 1 = english/FPS units, 2 = what ever the current custom units are
            'returns the units type name of the default units
            'for current settings
            If EXE_Mode = True Then On Error Resume Next
            If mvarDefaultUnitIndex(UnitSystem) > 0 Then
                DefaultUnits = mvarUnitType(mvarDefaultUnitIndex(UnitSystem)).Name
            ElseIf mvarNumUnits > 0 Then
                DefaultUnits = mvarUnitType(1).Name
            Else
                DefaultUnits = "None"
            End If
        End Get
    End Property

    Public ReadOnly Property NewUnitTypeIndex() As Integer
        'returns the index of a newly added mUnitType
        Get
            NewUnitTypeIndex = mvarNewUnitTypeIndex
        End Get
    End Property

    ''' <summary>
    ''' Index is 1-based. An out-of-range Get returns Nothing and an out-of-range Set is ignored.
    ''' </summary>
    Public Property UnitType(ByVal Index As Integer) As CUnitType
        'returns a unit type stored in the current unit set
        'Index = index of that unit type
        Get
            If EXE_Mode = True Then On Error Resume Next
            'if Index is inbounds then
            If Index > 0 And Index <= mvarNumUnits Then
                UnitType = mvarUnitType(Index)
            End If
        End Get
        Set(ByVal Value As CUnitType)
            If EXE_Mode = True Then On Error Resume Next
            'Index = index of mUnitType to set as a custom unit
            'Value = custom unit type object
            'set the property of the unit family
            If Index > 0 And Index <= mvarNumUnits Then
                mvarUnitType(Index) = Nothing
                mvarUnitType(Index) = Value
            End If
        End Set
    End Property

    Public ReadOnly Property NumUnits() As Integer
        'returns the number of units in the family
        Get
            NumUnits = mvarNumUnits
        End Get
    End Property

    ''' <summary>
    ''' Later entries move down one slot, so the sorted order has no gaps. Defaults above the
    ''' removed slot shift down by one. A default equal to the removed slot is cleared to 0.
    ''' </summary>
    Public Sub DeleteUnitType(ByRef UnitName As String)
        Dim OldIndex, i As Integer
        Dim c As Integer

        'get the index of the unit to delete
        If EXE_Mode = True Then On Error Resume Next
        OldIndex = GetCustomIndex(UnitName)

        'exit if the unit does not exist
        If OldIndex = 0 Then
            Exit Sub
        End If

        'rearrange the unit array
        For i = OldIndex + 1 To mvarNumUnits
            mvarUnitType(i - 1) = mvarUnitType(i)
        Next i
        mvarUnitType(mvarNumUnits) = Nothing
        'reduce the number of units by 1
        mvarNumUnits = mvarNumUnits - 1
        ReDim Preserve mvarUnitType(mvarNumUnits)

        'adjust the default unit indexes if necessary
        For c = 0 To 2
            If mvarDefaultUnitIndex(c) > OldIndex Then
                mvarDefaultUnitIndex(c) = mvarDefaultUnitIndex(c) - 1
            ElseIf mvarDefaultUnitIndex(c) = OldIndex Then
                mvarDefaultUnitIndex(c) = 0
            End If
        Next c
    End Sub

    ''' <summary>
    ''' Returns the 1-based position of the first exact name match, or 0 when the name is absent.
    ''' </summary>
    Public Function GetCustomIndex(ByRef UnitName As String) As Integer
        Dim i As Integer

        If EXE_Mode = True Then On Error Resume Next
        For i = 1 To mvarNumUnits
            If mvarUnitType(i).Name = UnitName Then
                GetCustomIndex = i
                Exit Function
            End If
        Next i
        GetCustomIndex = 0
    End Function

    Public Sub RemoveCustomUnits()
        'removes all unit types with Source=1 (custom user unit)
        Dim Index, c, i As Integer
        Dim CC As Integer
        Dim vCustomUnits(2) As String

        'get the custom units
        If EXE_Mode = True Then On Error Resume Next
        ' Only customized families (FamilyStatus 1) are processed.
        If Me.FamilyStatus <> 1 Then
            Exit Sub
        End If

        'save the custom unit names
        For c = 0 To 2
            ' Default names are saved before compaction because the indexes change when entries
            ' are removed.
            vCustomUnits(c) = Me.DefaultUnits(c)
        Next c

        CC = 0
        ' Compaction happens in one pass. CC counts the custom entries seen so far, and each kept
        ' entry moves down CC slots. For sources 0, 1, 1, 0 the fourth entry moves to slot 2 and
        ' slots 3 and 4 are cleared.
        For i = 1 To mvarNumUnits
            If mvarUnitType(i).Source = 1 Then
                CC = CC + 1
            Else
                If CC > 0 Then
                    mvarUnitType(i - CC) = mvarUnitType(i)
                End If
            End If
        Next i

        If CC > 0 Then
            'erase extra lines
            For i = mvarNumUnits - CC + 1 To mvarNumUnits
                mvarUnitType(i) = Nothing
            Next i
            mvarNumUnits = mvarNumUnits - CC
            ReDim Preserve mvarUnitType(mvarNumUnits)
        End If

        'get the Unit Family Index
        If CC > 0 Then
            Index = GetUnitFamilyFromName(FamilyName)

            If Index >= 0 Then
                'get the default unit for each unit system
                For c = 0 To 2
                    ' Each saved default name is looked up again with GetUnitIndex. A name no
                    ' longer found falls back to the first unit.
                    i = GetUnitIndex(Index, vCustomUnits(c))
                    If i <= 0 Then
                        i = 1
                    End If
                    mvarDefaultUnitIndex(c) = i
                Next c
            End If
        End If

        'check the preferred units
        If CC > 0 Then
            Index = GetUnitFamilyFromName(FamilyName)
            If Index >= 0 Then
                ' A preferred unit that was removed is replaced by this family's default for the
                ' current ParameterData.UnitSystem.
                i = GetUnitIndex(Index, ParameterData.PreferredUnits(Index))
                If i <= 0 Then
                    ParameterData.PreferredUnits(Index) = mvarUnitType(mvarDefaultUnitIndex(ParameterData.UnitSystem)).Name
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' The absolute value of UnitSystem picks the slot, and a negative value also sets slot 0, so
    ''' -2 sets slots 2 and 0. A name not in the family changes nothing.
    ''' </summary>
    Public Sub SetDefaultUnitType(ByRef DefaultUnit As String, ByRef UnitSystem As Integer)
        Dim ii As Integer

        If EXE_Mode = True Then On Error Resume Next
        For ii = 1 To mvarNumUnits
            If mvarUnitType(ii).Name = DefaultUnit Then
                'update the custom unit array
                mvarDefaultUnitIndex(System.Math.Abs(UnitSystem)) = ii
                If UnitSystem < 0 Then mvarDefaultUnitIndex(0) = ii
                Exit For
            End If
        Next ii
    End Sub

    Private Sub Class_Initialize_Renamed()


        FamilyStatus = 0
        mvarNumUnits = 0
        mvarNewUnitTypeIndex = 0
        For i As Integer = 0 To 2
            mvarDefaultUnitIndex(i) = 0
        Next i
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        'destroy all unit members
        If EXE_Mode = True Then On Error Resume Next
        For i As Integer = 1 To mvarNumUnits
            mvarUnitType(i) = Nothing
        Next i
    End Sub

    ''' <summary>
    ''' Status 1 is set on the first unit with this name. Nothing happens when the name is absent.
    ''' </summary>
    Public Sub MakePreferredUnitAvailable(ByRef PreferredUnit As String)
        'makes sure that the preferred standard unit for the Unit Family is available in the customized unitsType object

        For i As Integer = 1 To Me.NumUnits
            If Me.UnitType(i).Name = PreferredUnit Then
                Me.UnitType(i).Status = 1
                Exit For
            End If
        Next i
    End Sub
End Class
