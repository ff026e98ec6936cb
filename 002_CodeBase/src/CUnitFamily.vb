''' <summary>
''' Units are kept 1-based in mvarUnitType (slot 0 unused) and sorted by upper-cased name. Defaults
''' are stored as indexes, so every insert or delete has to shift them.
''' </summary>
Friend Class CUnitFamily

    'Properties on each unit family
    Friend FamilyName As String 'Name of the unit family (length  s, temperature, ...)
    Friend FamilyStatus As Integer  '0=Available, 1 = Active, 2 = chemical properties, 3 = Reactor, 4 = Both
    Private mvarNumUnits As Integer '(read only) number of units assigned in this family
    Friend BaseUnit As String  'The name of the unit that all units in this family covert to

    'This family is a collection of units and their defined conversions.  The elements of
    ' each unit are defined in CUnit, and are not repeated for each family.
    Private mvarDefaultUnitIndex(2) As Integer ' Index of the default unit for each unit system.
    ''' <summary>
    ''' Set by AddUnitType to the slot the new unit landed in. A duplicate name returns early and
    ''' leaves the value from the previous add.
    ''' </summary>
    Private mvarNewUnitTypeIndex As Integer 'An integer to be used so the system knows where to see the unit last added or edited
    Private mvarUnitType() As CUnitType

    'Editor mode
    'Added code to increment mvarNumUnits
    'This developed so when new units are created by the user, they will be available in MM
    Friend Sub AddUnitType(ByVal UnitName As String, ByVal UnitSystem As Integer, Optional ByVal UnitStatus As Integer = 1, Optional ByVal UnitDescription As String = "", Optional ByVal UnitSource As Integer = 0)
        Dim i As Integer
        If EXE_Mode Then On Error GoTo ErrorTrap

        'see if the series already exists
        For i = 1 To mvarNumUnits
            ' This match is case-sensitive while the sort uses UCase, so names differing only in
            ' case are both added.
            If mvarUnitType(i).Name = UnitName Then
                Exit Sub
            End If
        Next i

        mvarNumUnits = mvarNumUnits + 1
        ReDim Preserve mvarUnitType(mvarNumUnits)
        ' Slot 1 is used when every existing name sorts after the new one.
        mvarNewUnitTypeIndex = 1

        ' Insertion step from the end. Example: A, C, D plus B moves D 3→4 and C 2→3, and B lands
        ' in slot 2.
        For i = mvarNumUnits - 1 To 1 Step -1
            ' An equal upper-cased name sorts the new unit after the existing one.
            If UCase(mvarUnitType(i).Name) <= UCase(UnitName) Then


                'this is the location for the added unit.
                mvarNewUnitTypeIndex = i + 1
                Exit For
            End If
            mvarUnitType(i + 1) = mvarUnitType(i)
            mvarUnitType(i) = Nothing
        Next i

        'save the new unit
        mvarUnitType(mvarNewUnitTypeIndex) = New CUnitType
        mvarUnitType(mvarNewUnitTypeIndex).Name = UnitName
        mvarUnitType(mvarNewUnitTypeIndex).System = UnitSystem
        mvarUnitType(mvarNewUnitTypeIndex).Status = UnitStatus
        mvarUnitType(mvarNewUnitTypeIndex).Description = UnitDescription
        mvarUnitType(mvarNewUnitTypeIndex).Source = UnitSource

        'since the units will be re-ordered upon return to the calling program
        'the defaults need to be shifted to accound for this
        For i = 0 To 2
            ' In the example, a default of 3 becomes 4. A default of 0 (none set) never changes,
            ' since the new index is at least 1.
            If mvarDefaultUnitIndex(i) >= mvarNewUnitTypeIndex Then
                mvarDefaultUnitIndex(i) += 1
            End If
        Next i

        Exit Sub
ErrorTrap:
        HandleError("AddUnitType", "CUnitFamily")
    End Sub

    Friend Sub CopyMeFrom(ByVal OtherUnitFamily As CUnitFamily)

        Dim i, j As Integer

        If EXE_Mode Then On Error GoTo ErrorTrap
        For i = 1 To mvarNumUnits
            mvarUnitType(i) = Nothing
        Next i
        mvarNumUnits = 0

        With OtherUnitFamily
            Me.FamilyName = .FamilyName
            Me.FamilyStatus = .FamilyStatus

            For i = 1 To .NumUnits
                With .UnitType(i)
                    ' AddUnitType re-sorts, so the conversion fields are written through
                    ' mvarNewUnitTypeIndex rather than i.
                    Me.AddUnitType(.Name, .System, .Status, .Description, .Source)
                    mvarUnitType(mvarNewUnitTypeIndex).ConvertAdd = .ConvertAdd
                    mvarUnitType(mvarNewUnitTypeIndex).ConvertMultiply = .ConvertMultiply
                    mvarUnitType(mvarNewUnitTypeIndex).UsesOffset = .UsesOffset
                    mvarUnitType(mvarNewUnitTypeIndex).IsAbsloute = .IsAbsloute
                    mvarUnitType(mvarNewUnitTypeIndex).AlternateUnit = .AlternateUnit
                End With
            Next i

            Me.BaseUnit = .BaseUnit

            For j = 0 To 2
                ' Defaults are matched by name because the order can differ from the source. A
                ' name not found gives 0, meaning no default.
                Me.mvarDefaultUnitIndex(j) = Me.GetCustomIndex(OtherUnitFamily.DefaultUnits(j))
            Next j
        End With

        Exit Sub
ErrorTrap:
        HandleError("CopyMeFrom", "CUnitFamily")
    End Sub

    'The following returns the name of the default unit for the requested unit system
    Default Friend ReadOnly Property DefaultUnits(ByVal UnitSystem) As String
        Get
            If EXE_Mode Then On Error GoTo ErrorTrap

            ' UnitSystem must be 0 to 2. A default of 0 falls back to the first unit
            ' alphabetically, and an empty family gives EMPTY_VALUE.
            If mvarDefaultUnitIndex(UnitSystem) > 0 Then
                DefaultUnits = mvarUnitType(mvarDefaultUnitIndex(UnitSystem)).Name
            ElseIf mvarNumUnits > 0 Then
                DefaultUnits = mvarUnitType(1).Name
            Else
                DefaultUnits = EMPTY_VALUE
            End If

            Exit Property
ErrorTrap:
            HandleError("DefaultUnits.Get", "CUnitFamily")

        End Get

    End Property

    ''' <summary>
    ''' The default unit name for UnitSystem, as DefaultUnits gives it.
    ''' </summary>
    Friend Function ReturnDefaultUnits(ByVal UnitSystem As Integer) As String
        Return DefaultUnits(UnitSystem)
    End Function

    Friend Sub DeleteUnitType(ByVal UnitName As String)
        Dim i, j, UnitIndex As Integer
        If EXE_Mode Then On Error GoTo ErrorTrap

        UnitIndex = GetCustomIndex(UnitName)
        If UnitIndex = 0 Then
            Exit Sub 'the unit wasent found so exit
        End If

        For i = UnitIndex + 1 To mvarNumUnits
            mvarUnitType(i - 1) = mvarUnitType(i)
        Next i

        mvarUnitType(mvarNumUnits) = Nothing
        mvarNumUnits = mvarNumUnits - 1
        ReDim Preserve mvarUnitType(mvarNumUnits)

        For j = 0 To 2
            ' A default that pointed at the removed unit is cleared to 0 (none set).
            If mvarDefaultUnitIndex(j) = UnitIndex Then
                mvarDefaultUnitIndex(j) = 0
            ElseIf mvarDefaultUnitIndex(j) > UnitIndex Then
                mvarDefaultUnitIndex(j) -= 1
            End If
        Next

        Exit Sub
ErrorTrap:
        HandleError("DeleteUnitType", "CUnitFamily")
    End Sub

    Friend Function GetCustomIndex(ByVal UnitName As String) As Integer
        'Returns the unit index from a unit name
        'THe unit index is the location in the mvarUnitTypes index

        Dim i As Integer
        If EXE_Mode Then On Error GoTo ErrorTrap

        For i = 1 To mvarNumUnits
            If mvarUnitType(i).Name = UnitName Then
                GetCustomIndex = i
                Exit Function
            End If
        Next i

        GetCustomIndex = 0
        Exit Function
ErrorTrap:
        HandleError("GetCustomIndex", "CUnitFamily")
    End Function

    Friend ReadOnly Property NewUnitTypeIndex() As Integer
        Get
            Return mvarNewUnitTypeIndex
        End Get
    End Property

    ''' <summary>
    ''' Drops every unit with Source = 1 and keeps the rest in order.
    ''' </summary>
    Friend Sub RemoveCustomUnits()
        Dim NumRemoved As Integer, i As Integer, j As Integer, UnitFamilyIndex As Integer, TempName(2) As String

        ' Default names are captured before compaction because the indexes will shift.
        If EXE_Mode Then On Error Resume Next
        If mvarDefaultUnitIndex(0) > 0 Then TempName(0) = mvarUnitType(mvarDefaultUnitIndex(0)).Name
        If mvarDefaultUnitIndex(1) > 0 Then TempName(1) = mvarUnitType(mvarDefaultUnitIndex(1)).Name
        If mvarDefaultUnitIndex(2) > 0 Then TempName(2) = mvarUnitType(mvarDefaultUnitIndex(2)).Name

        NumRemoved = 0
        For i = 1 To mvarNumUnits
            If mvarUnitType(i).Source = 1 Then
                NumRemoved = NumRemoved + 1
            Else
                If NumRemoved > 0 Then
                    ' Example: sources 0,1,0,1,0 move slot 3 to 2 and slot 5 to 3, with NumRemoved
                    ' = 2.
                    mvarUnitType(i - NumRemoved) = mvarUnitType(i)
                End If
            End If
        Next

        'remove them
        If NumRemoved > 0 Then
            For i = mvarNumUnits - NumRemoved + 1 To mvarNumUnits
                mvarUnitType(i) = Nothing
            Next
            mvarNumUnits = mvarNumUnits - NumRemoved
            ReDim Preserve mvarUnitType(mvarNumUnits)
        End If

        'reset the defaults
        If NumRemoved > 0 Then
            UnitFamilyIndex = Units.GetUnitFamilyFromName(FamilyName)
            If UnitFamilyIndex >= 0 Then
                For i = 0 To 2
                    j = Units.GetUnitIndex(UnitFamilyIndex, TempName(i))
                    ' A default whose unit was removed is cleared to 0 (none set).
                    If j <= 0 Then j = 0
                    mvarDefaultUnitIndex(i) = j
                Next i
            End If
        End If

        If NumRemoved > 0 Then
            UnitFamilyIndex = Units.GetUnitFamilyFromName(FamilyName)
            If UnitFamilyIndex >= 0 Then
                ' If the preferred unit for this family was removed, it is replaced by the default
                ' for the current unit system.
                j = Units.GetUnitIndex(UnitFamilyIndex, ParameterData.PreferredUnits(UnitFamilyIndex))
                If j <= 0 Then
                    ParameterData.PreferredUnits(UnitFamilyIndex) = DefaultUnits(ParameterData.UnitSystem)
                End If
            End If
        End If


    End Sub
    Friend Sub SetDefaultUnitType(ByVal DefaultUnit As String, ByVal UnitSystem As Integer)
        Dim i As Integer
        If EXE_Mode Then On Error GoTo ErrorTrap

        For i = 1 To mvarNumUnits
            If mvarUnitType(i).Name = DefaultUnit Then
                ' A negative system sets that system and system 0; for example, -2 sets slots 2
                ' and 0. An unknown name leaves the defaults unchanged.
                mvarDefaultUnitIndex(Math.Abs(UnitSystem)) = i
                If UnitSystem < 0 Then
                    mvarDefaultUnitIndex(0) = i
                End If
                Exit Sub
            End If
        Next i
        Exit Sub
' Errors here are swallowed without a report.
ErrorTrap:

    End Sub

    Friend Property UnitType(ByVal Index As Integer) As CUnitType
        Get
            If EXE_Mode Then On Error GoTo ErrorTrap

            ' An index outside 1 to NumUnits returns Nothing.
            If Index > 0 And Index <= mvarNumUnits Then
                UnitType = mvarUnitType(Index)
            Else
                'error--too many requested
            End If
            Exit Property
ErrorTrap:
            HandleError("UnitType.Get", "CUnitFamily")

        End Get

        Set(ByVal vdata As CUnitType)
            If EXE_Mode Then On Error GoTo ErrorTrap

            ' An out-of-range Set is ignored, so this cannot append units.
            If Index > 0 And Index <= mvarNumUnits Then
                mvarUnitType(Index) = Nothing
                mvarUnitType(Index) = vdata
            End If

            Exit Property
ErrorTrap:
            HandleError("UnitType.Set", "CUnitFamily")
        End Set

    End Property

    Friend ReadOnly Property NumUnits() As Integer
        Get
            NumUnits = mvarNumUnits
        End Get
    End Property

    Friend Sub New()
        Dim i As Integer

        'Some cleanup
        FamilyStatus = 0
        mvarNumUnits = 0
        mvarNewUnitTypeIndex = 0

        'set the initial values
        For i = 0 To 2
            mvarDefaultUnitIndex(i) = 0
        Next i

    End Sub

End Class
