' Keeps, for one kind of network object, a numbered table of constraint (design requirement) types
' and a 1-based list of named constraint sets whose parameters refer to rows of that table through
' ConstraintIndex. InitializeConstraintTypes must run first. It fills seven parallel row arrays
' for pipes, control valves, pumps or junctions: name, enum code, unit family, closed flag, +1/-1
' max/min, family name and location. The indexed properties and lookups then read those rows. Sets
' are created, found by name, deleted with later sets shifted down, written to and read from a
' text file, and copied between managers. They are filtered by object type through
' IsValidConstraint and shown in list boxes or a tree view. Table row order and the enum code
' ranges tested in IsValidConstraint must stay in step with what saved sets and callers expect.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Friend Class CConstraintManager

    ''' <summary>
    ''' Selects which global manager FillDesignRequirementTreeView reads. The implicit values run
    ''' from 0 to 8, and only the first four have a case there, so ConstraintSet and the four
    ''' Specific values add no nodes.
    ''' </summary>
    Public Enum constraintEnum
        constraintPipes
        constraintPumps
        constraintCVs
        constraintJcts
        ConstraintSet
        constraintSpecificPipe
        constraintSpecificPump
        constraintSpecificCV
        constraintSpecificJct
    End Enum

    ''' <summary>
    ''' Control-valve codes 101 to 111, with CN_CV_MAX repeating the last code (111) as an upper
    ''' bound. These are the values stored per table row and tested as "A To B" ranges in
    ''' IsValidConstraint, so renumbering or reordering members changes which constraints pass.
    ''' </summary>
    Public Enum cvconstEnum
        CN_CV_MAX_DPO = 101
        CN_CV_MIN_DPO = 102
        CN_CV_MAX_OPENPCT = 103
        CN_CV_MIN_OPENPCT = 104
        CN_CV_PV_MARGIN = 105
        CN_CV_MAX_DH = 106
        CN_CV_MIN_DH = 107
        CN_CV_MAX_CV = 108
        CN_CV_MIN_CV = 109
        CN_CV_MAX_DP = 110
        CN_CV_MIN_DP = 111
        CN_CV_MAX = 111
    End Enum

    ''' <summary>
    ''' Pump codes 201 to 225, with CNPUMP_MAX equal to the last one. IsValidConstraint accepts them
    ''' as Max/Min pairs using ranges such as 212 To 213 for power, so each pair must keep adjacent
    ''' values with the maximum first.
    ''' </summary>
    Public Enum pumpconstEnum
        CNPUMP_MAX_DH = 201
        CNPUMP_MIN_DH = 202
        CNPUMP_MAX_PCT_DHSO = 203
        CNPUMP_MIN_PCT_DHSO = 204
        CNPUMP_MAX_DPO = 205
        CNPUMP_MIN_DPO = 206
        CNPUMP_MIN_NPSH_MARGIN = 207
        CNPUMP_MIN_NPSP_MARGIN = 208
        CNPUMP_PCT_NPSH_MARGIN = 209
        CNPUMP_MAX_PRES = 210
        CNPUMP_MIN_PRES = 211
        CNPUMP_MAX_POWER = 212
        CNPUMP_MIN_POWER = 213
        CNPUMP_MAX_PCT_FLOW = 214
        CNPUMP_MIN_PCT_FLOW = 215
        CNPUMP_MAX_PCT_REQ_HEAD = 216
        CNPUMP_MIN_PCT_REQ_HEAD = 217
        CNPUMP_MAX_PCT_BEP = 218
        CNPUMP_MIN_PCT_BEP = 219
        CNPUMP_MAX_PCT_IMP = 220
        CNPUMP_MIN_PCT_IMP = 221
        CNPUMP_MAX_SPEED = 222
        CNPUMP_MIN_SPEED = 223
        CNPUMP_MAX_DP = 224
        CNPUMP_MIN_DP = 225
        CNPUMP_MAX = 225
    End Enum

    ''' <summary>
    ''' Junction codes 301 to 313. ValidJunctionType groups them by value: 304 to 307 belong to
    ''' junction type 16, 302 and 303 to type 8, and 301 plus 308 to 313 are reported as "Multiple".
    ''' Those value ranges depend on this ordering.
    ''' </summary>
    Public Enum jctconstEnum
        CN_JCT_MIN_PV_MARGIN = 301
        CN_JCT_MAX_SHUTOFF_DP = 302
        CN_JCT_MAX_SHUTOFF_DH = 303
        CN_JCT_MAX_VFLOW = 304
        CN_JCT_MIN_VFLOW = 305
        CN_JCT_MAX_MFLOW = 306
        CN_JCT_MIN_MFLOW = 307
        CN_JCT_MAX_DPO = 308
        CN_JCT_MIN_DPO = 309
        CN_JCT_MAX_DH = 310
        CN_JCT_MIN_DH = 311
        CN_JCT_MAX_DP = 312
        CN_JCT_MIN_DP = 313
        CN_JCT_MAX = 313
    End Enum

    ''' <summary>
    ''' Pipe codes 1 to 69. Enum order is not table order: CNPIPE_MAX_MFLOW is 9 but sits on row 1
    ''' of the pipe table. IsValidConstraint accepts 1 to 10, 14 to 23, 38 to 53, 54 to 61 and 62 to
    ''' 69, so codes 11 to 13 and 24 to 37 return False there.
    ''' </summary>
    Public Enum pipeconstEnums
        CNPIPE_MAX_VEL = 1
        CNPIPE_MIN_VEL = 2
        CNPIPE_MAX_P_OVERALL_STATIC = 3
        CNPIPE_MIN_P_OVERALL_STATIC = 4
        CNPIPE_MAX_PGRAD = 5
        CNPIPE_MIN_PGRAD = 6
        CNPIPE_MAX_VFLOW = 7
        CNPIPE_MIN_VFLOW = 8
        CNPIPE_MAX_MFLOW = 9
        CNPIPE_MIN_MFLOW = 10
        CNPIPE_MIN_PV_MARGIN = 11
        CNPIPE_MAX_HGRAD = 12
        CNPIPE_MIN_HGRAD = 13
        CNPIPE_MAX_P_OVERALL_STAG = 14
        CNPIPE_MAX_P_INLET_STAG = 15
        CNPIPE_MAX_P_INLET_STATIC = 16
        CNPIPE_MAX_P_OUTLET_STAG = 17
        CNPIPE_MAX_P_OUTLET_STATIC = 18
        CNPIPE_MIN_P_OVERALL_STAG = 19
        CNPIPE_MIN_P_INLET_STAG = 20
        CNPIPE_MIN_P_INLET_STATIC = 21
        CNPIPE_MIN_P_OUTLET_STAG = 22
        CNPIPE_MIN_P_OUTLET_STATIC = 23
        CNPIPE_MAX_HGL_OVERALL = 24
        CNPIPE_MAX_HGL_INLET = 25
        CNPIPE_MAX_HGL_OUTLET = 26
        CNPIPE_MAX_EGL_OVERALL = 27
        CNPIPE_MAX_EGL_INLET = 28
        CNPIPE_MAX_EGL_OUTLET = 29
        CNPIPE_MIN_HGL_OVERALL = 30
        CNPIPE_MIN_HGL_INLET = 31
        CNPIPE_MIN_HGL_OUTLET = 32
        CNPIPE_MIN_EGL_OVERALL = 33
        CNPIPE_MIN_EGL_INLET = 34
        CNPIPE_MIN_EGL_OUTLET = 35
        CNPIPE_MAX_MOP_MAOP_RATIO = 36
        CNPIPE_MAX_OD_WALLTHICK_RATIO = 37
        CNPIPE_MAX_REYNOLDS_OVERALL = 38
        CNPIPE_MIN_REYNOLDS_OVERALL = 39
        CNPIPE_MAX_REYNOLDS_INLET = 40
        CNPIPE_MIN_REYNOLDS_INLET = 41
        CNPIPE_MAX_REYNOLDS_OUTLET = 42
        CNPIPE_MIN_REYNOLDS_OUTLET = 43
        CNPIPE_MAX_MACH_OVERALL = 44
        CNPIPE_MIN_MACH_OVERALL = 45
        CNPIPE_MAX_MACH_INLET = 46
        CNPIPE_MIN_MACH_INLET = 47
        CNPIPE_MAX_MACH_OUTLET = 48
        CNPIPE_MIN_MACH_OUTLET = 49
        CNPIPE_MAX_DPO = 50
        CNPIPE_MIN_DPO = 51
        CNPIPE_MAX_DP = 52
        CNPIPE_MIN_DP = 53
        CNPIPE_MAX_T_INLET_STAG = 54
        CNPIPE_MAX_T_INLET_STATIC = 55
        CNPIPE_MAX_T_OUTLET_STAG = 56
        CNPIPE_MAX_T_OUTLET_STATIC = 57
        CNPIPE_MIN_T_INLET_STAG = 58
        CNPIPE_MIN_T_INLET_STATIC = 59
        CNPIPE_MIN_T_OUTLET_STAG = 60
        CNPIPE_MIN_T_OUTLET_STATIC = 61
        CNPIPE_MAX_H_INLET_STAG = 62
        CNPIPE_MAX_H_INLET_STATIC = 63
        CNPIPE_MAX_H_OUTLET_STAG = 64
        CNPIPE_MAX_H_OUTLET_STATIC = 65
        CNPIPE_MIN_H_INLET_STAG = 66
        CNPIPE_MIN_H_INLET_STATIC = 67
        CNPIPE_MIN_H_OUTLET_STAG = 68
        CNPIPE_MIN_H_OUTLET_STATIC = 69
        CNPIPE_MAX = 69
    End Enum

    ''' <summary>
    ''' A single general code, 401. No branch of InitializeConstraintTypes builds rows with it, and
    ''' IsValidConstraint has no case that tests it.
    ''' </summary>
    Public Enum generalconstEnum
        CN_GEN_MAX_INIT_COST = 401
        CN_GEN_MAX = 401
    End Enum

    ' 12/17/03 added forces, but group forces with pump image
    Private Enum drimagelistEnum
        ''' <summary>
        ''' Positions 0 to 12 match the order in which FillDesignRequirementTreeView adds images to
        ''' its ImageList. The image indexes passed there (0 for set nodes, 2 for parameter nodes)
        ''' therefore pick the black and the red triangle.
        ''' </summary>
        drimagelistBlackTirangle
        drimagelistMultiRedTriangle
        drimagelistRedTriangle
        drimagelistGears
        drimagelistMultiPipes ' 12/17/03
        drimagelistPipe
        drimagelistMultiJct ' 12/17/03
        drimagelistJunction
        drimagelistPump
        drimagelistValve
        drimagelistHeatExchanger
        drimagelistTank
        drmagelistForce
    End Enum

    ' Local variable(s) to hold property value(s)
    Private mvarNumConstraintTypes As Integer 'local copy
    ''' <summary>
    ''' Row arrays of the type table: one entry per constraint type, indexed 1 to
    ''' mvarNumConstraintTypes, with slot 0 unused. InitializeConstraintTypes sizes all seven
    ''' together, and every indexed property checks the same 1..mvarNumConstraintTypes bound before
    ''' reading them.
    ''' </summary>
    Private mvarConstraintTypeName() As String 'local copy
    ''' <summary>
    ''' Enum code of each row, taken from the family enum for the table type (pipeconstEnums,
    ''' cvconstEnum, pumpconstEnum or jctconstEnum). GetConstrintIndexFromID searches this array to
    ''' turn a code back into a row.
    ''' </summary>
    Private mvarConstraintType() As Integer 'local copy
    ''' <summary>
    ''' A UnitsConversion.UnitsConstants value per row, or -1 for the Reynolds and Mach rows of the
    ''' pipe table, which are assigned no unit family.
    ''' </summary>
    Private mvarConstraintUnitType() As Integer 'local copy
    ''' <summary>
    ''' False on every row except the two pipe ratio rows, which set it True.
    ''' </summary>
    Private mvarConstraintValidClosed() As Boolean 'local copy
    ''' <summary>
    ''' +1 on rows named "... Maximum" and -1 on rows named "... Minimum". The junction shutoff row
    ''' is a maximum with no minimum partner, so it also holds +1.
    ''' </summary>
    Private mvarConstraintMinMax() As Integer 'local copy
    ''' <summary>
    ''' Family name shared by a Max/Min pair. For example, pipe rows 1 and 2 both hold "Mass Flow
    ''' Rate".
    ''' </summary>
    Private mvarConstraintTypeFamilyName() As String 'local copy
    ''' <summary>
    ''' Declared as String even though Integer values are assigned. With Option Strict Off, -1 is
    ''' stored as the text "-1", and ConstraintTypeLocation converts back with CInt.
    ''' </summary>
    Private mvarConstraintTypeLocation() As String ' pipes: -1 = none, or "index" of Inlet or Outlet ... junctions, pumps, valves: name/label of constraint
    ''' <summary>
    ''' Number of live sets. mvarConstraintSet runs 1 to this count, and CreateConstraintSet resizes
    ''' the array so its upper bound equals the count after each add.
    ''' </summary>
    Private mvarNumConstraintSets As Integer 'local copy
    ''' <summary>
    ''' The constraint sets, 1-based. Set indexes change when DeleteConstraintSet shifts later
    ''' entries down, so list items and tree keys built from an index become stale after a delete.
    ''' </summary>
    Private mvarConstraintSet() As CConstraintSet 'local copy
    ''' <summary>
    ''' Records the SetType last passed to InitializeConstraintTypes, including values that have no
    ''' table branch.
    ''' </summary>
    Private mvarManagerType As Integer

    ''' <summary>
    ''' Default member, so mgr(k) returns +1 for a maximum row, -1 for a minimum row, and 0 for any
    ''' k outside 1..NumConstraintTypes.
    ''' </summary>
    Default Public ReadOnly Property ConstraintMinMax(ByVal Index As Integer) As Integer
        Get
            ' On Error Resume Next is switched on only when GlobalMod.EXE_Mode is True. Once
            ' executed, it stays in force for the rest of the procedure; otherwise runtime errors
            ' propagate to the caller. The same pattern recurs throughout the class.
            If GlobalMod.EXE_Mode Then
                On Error Resume Next
            End If
            'used when getting a value of a property, on the RHS of an assignment.
            'Syntax: Debug.Print CDocument.ConstraintMinMax
            ConstraintMinMax = 0
            ' Indexes are 1-based. Zero, negative values and anything above the row count fall
            ' through to the 0 assigned above. For example, Index 53 on a 52-row pipe table
            ' returns 0.
            If Index > 0 And Index <= mvarNumConstraintTypes Then
                ConstraintMinMax = mvarConstraintMinMax(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Location tag of a row as an Integer. Pipe rows hold CONSTR_LOCATION_INLET, _OUTLET, _OVERALL
    ''' or _NONE, or -1 where no location applies. Valve, pump and junction rows all hold -1.
    ''' Out-of-range indexes return 0.
    ''' </summary>
    Public ReadOnly Property ConstraintTypeLocation(ByVal Index As Integer) As Integer
        Get
            If GlobalMod.EXE_Mode Then
                On Error Resume Next
            End If
            'used when getting a value of a property, on the RHS of an assignment.
            'Syntax: Debug.Print CDocument.ConstraintTypeLocation
            ConstraintTypeLocation = 0
            If Index > 0 And Index <= mvarNumConstraintTypes Then
                ' CInt parses the stored text. For example, a row stored as "-1" yields -1.
                ConstraintTypeLocation = CInt(mvarConstraintTypeLocation(Index))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the shared family name of a row. No default is assigned first, so an out-of-range
    ''' index returns Nothing rather than an empty string.
    ''' </summary>
    Public ReadOnly Property ConstraintTypeFamilyName(ByVal Index As Integer) As String
        Get
            If GlobalMod.EXE_Mode Then
                On Error Resume Next
            End If
            'used when getting a value of a property, on the RHS of an assignment.
            'Syntax: Debug.Print CDocument.ConstraintTypeFamilyName
            If Index > 0 And Index <= mvarNumConstraintTypes Then
                ConstraintTypeFamilyName = mvarConstraintTypeFamilyName(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Full row name such as "Velocity Maximum". This is the text GetConstraintTypeFromText matches
    ''' and that FillDesignRequirementTreeView shows. Out-of-range indexes return Nothing.
    ''' </summary>
    Public ReadOnly Property ConstraintTypeName(ByVal Index As Integer) As String
        Get
            If GlobalMod.EXE_Mode Then
                On Error Resume Next
            End If
            'used when getting a value of a property, on the RHS of an assignment.
            'Syntax: Debug.Print CDocument.ConstraintTypeName
            If Index > 0 And Index <= mvarNumConstraintTypes Then
                ConstraintTypeName = mvarConstraintTypeName(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Enum code of a row. For example, after a pipe initialization, row 41 ("Velocity Maximum")
    ''' returns CNPIPE_MAX_VEL, which is 1. Out-of-range indexes return 0.
    ''' </summary>
    Public ReadOnly Property ConstraintType(ByVal Index As Integer) As Integer
        Get
            If GlobalMod.EXE_Mode Then
                On Error Resume Next
            End If
            'used when getting a value of a property, on the RHS of an assignment.
            'Syntax: Debug.Print CDocument.ConstraintType
            ConstraintType = 0
            If Index > 0 And Index <= mvarNumConstraintTypes Then
                ConstraintType = mvarConstraintType(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' True only for the two pipe ratio rows. Every other row, and any out-of-range index, gives
    ''' False.
    ''' </summary>
    Public ReadOnly Property ConstraintValidClosed(ByVal Index As Integer) As Boolean
        Get
            If GlobalMod.EXE_Mode Then
                On Error Resume Next
            End If
            'used when getting a value of a property, on the RHS of an assignment.
            'Syntax: Debug.Print CDocument.ConstraintValidClosed
            ConstraintValidClosed = False
            If Index > 0 And Index <= mvarNumConstraintTypes Then
                ConstraintValidClosed = mvarConstraintValidClosed(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Unit family of a row. It is -1 for the Reynolds and Mach rows and 0 for an out-of-range
    ''' index, so callers cannot tell "no unit" apart from "no row" by a negative value alone.
    ''' </summary>
    Public ReadOnly Property ConstraintUnitType(ByVal Index As Integer) As Integer
        Get
            If GlobalMod.EXE_Mode Then
                On Error Resume Next
            End If
            'used when getting a value of a property, on the RHS of an assignment.
            'Syntax: Debug.Print CDocument.ConstraintUnitType
            ConstraintUnitType = 0
            If Index > 0 And Index <= mvarNumConstraintTypes Then
                ConstraintUnitType = mvarConstraintUnitType(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' 1-based access to a set. Returns Nothing when Index is outside 1..NumConstraintSets, so
    ''' callers that chain members onto the result need an index already known to be valid.
    ''' </summary>
    Public ReadOnly Property ConstraintSet(ByVal Index As Integer) As CConstraintSet
        Get
            If GlobalMod.EXE_Mode Then
                On Error Resume Next
            End If
            'used when getting a value of a property, on the RHS of an assignment.
            'Syntax: Debug.Print CDocument.ConstraintSet
            ConstraintSet = Nothing
            If Index > 0 And Index <= mvarNumConstraintSets Then
                ConstraintSet = mvarConstraintSet(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property NumConstraintTypes() As Integer
        Get
            NumConstraintTypes = mvarNumConstraintTypes
        End Get
    End Property

    Public ReadOnly Property NumConstraintSets() As Integer
        Get
            NumConstraintSets = mvarNumConstraintSets
        End Get
    End Property

    ''' <summary>
    ''' Drops every set and resets the count to 0. The array keeps its size until the next
    ''' CreateConstraintSet resizes it to the new count. RestoreConstraintManager calls this before
    ''' copying sets in.
    ''' </summary>
    Public Sub ClearAllSets()
        'Delete all the sets in the collection
        'Called when the last Piping Item is loaded

        Dim i As Integer

        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        ' Each slot is set to Nothing so the removed sets are no longer referenced from this
        ' manager.
        For i = 1 To mvarNumConstraintSets
            mvarConstraintSet(i) = Nothing
        Next i
        mvarNumConstraintSets = 0
    End Sub

    ''' <summary>
    ''' Appends a new empty set named SetName and returns its 1-based index. For example, with three
    ''' sets it returns 4. No duplicate check is made here; ReadConstraintSetsFromFile calls
    ''' CheckDupConstraintSetName before creating a set.
    ''' </summary>
    Public Function CreateConstraintSet(ByRef SetName As String) As Integer
        'The routine creates a new set by adding it to the collection

        If EXE_Mode Then On Error Resume Next
        mvarNumConstraintSets = mvarNumConstraintSets + 1
        ' ReDim Preserve keeps the existing sets and makes the upper bound equal to the new count,
        ' leaving slot 0 unused.
        ReDim Preserve mvarConstraintSet(mvarNumConstraintSets)
        mvarConstraintSet(mvarNumConstraintSets) = New CConstraintSet
        mvarConstraintSet(mvarNumConstraintSets).SetName = SetName
        ' Passes this manager to the new set through SetLocalManager.
        mvarConstraintSet(mvarNumConstraintSets).SetLocalManager(Me)

        CreateConstraintSet = mvarNumConstraintSets
    End Function

    ''' <summary>
    ''' Removes one set and closes the gap by moving every later set down one slot. The index must
    ''' lie between 1 and NumConstraintSets; only 0 is rejected here.
    ''' </summary>
    Public Sub DeleteConstraintSet(ByRef ConstraintSetIndex As Integer)
        'The routine deletes the set for the index passed into it
        Dim i As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' An index of 0 is what GetConstraintSetIndex returns for an unknown name, so a failed
        ' lookup passed straight in does nothing.
        If ConstraintSetIndex = 0 Then Exit Sub
        mvarConstraintSet(ConstraintSetIndex) = Nothing
        ' Worked example: with 4 sets, deleting index 2 copies set 3 into slot 2 and set 4 into
        ' slot 3. The old slot 4 is then cleared and the count becomes 3.
        For i = ConstraintSetIndex To mvarNumConstraintSets - 1
            mvarConstraintSet(i) = mvarConstraintSet(i + 1)
        Next i
        ' The last slot still holds a reference duplicated into the slot below it, so it is
        ' cleared before the count shrinks. The array itself is not resized here.
        mvarConstraintSet(mvarNumConstraintSets) = Nothing
        mvarNumConstraintSets = mvarNumConstraintSets - 1
    End Sub

    ''' <summary>
    ''' Linear search over sets 1..NumConstraintSets. It returns the first set whose SetName equals
    ''' SetName, or 0 when none does, including when there are no sets.
    ''' </summary>
    Public Function GetConstraintSetIndex(ByRef SetName As String) As Integer
        'returns the index to a set for the SetName
        'returns 0 if the set name was not found
        Dim LocalConstraintSetIndex As Integer
        Dim i As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        LocalConstraintSetIndex = 0
        For i = 1 To mvarNumConstraintSets
            ' The whole name must be equal; a prefix or partial name does not match.
            If mvarConstraintSet(i).SetName = SetName Then
                LocalConstraintSetIndex = i
                Exit For
            End If
        Next i
        GetConstraintSetIndex = LocalConstraintSetIndex
    End Function

    ''' <summary>
    ''' True when GetConstraintSetIndex finds any set with this name. The name being tested is not
    ''' excluded, so a set's own name always counts as a duplicate.
    ''' </summary>
    Public Function CheckDupConstraintSetName(ByRef SetName As String) As Boolean
        'returns whether there is another set with
        'the same name in this collection

        If EXE_Mode Then
            On Error Resume Next
        End If

        If GetConstraintSetIndex(SetName) = 0 Then
            CheckDupConstraintSetName = False
        Else
            CheckDupConstraintSetName = True
        End If
    End Function

    ''' <summary>
    ''' Inverse of the ConstraintType property: turns an enum code into its row in the current
    ''' table, or 0 if the table has no such row. For example, after a pump initialization
    ''' CNPUMP_MAX_POWER (212) gives row 7, while a pipe code gives 0.
    ''' </summary>
    Public Function GetConstrintIndexFromID(ByRef TypeID As Integer) As Integer

        Dim i As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        GetConstrintIndexFromID = 0
        ' First match wins. Each code appears on at most one row of each table built by
        ' InitializeConstraintTypes.
        For i = 1 To mvarNumConstraintTypes
            If mvarConstraintType(i) = TypeID Then
                GetConstrintIndexFromID = i
                Exit For
            End If
        Next i
    End Function

    ''' <summary>
    ''' Returns a row index, not an enum code, for a full row name. For example, "Velocity Minimum"
    ''' gives 42 in the pipe table. Family names such as "Velocity", or text that differs in any
    ''' character, give 0.
    ''' </summary>
    Public Function GetConstraintTypeFromText(ByVal SearchText As String) As Integer
        'used to match the INP file constraint type text to the constraint type
        'returns 0 if no match occur
        Dim i As Integer

        If EXE_Mode Then
            On Error Resume Next ' Rev 505: 4/3/07
        End If
        ' Find the constraint type for the description
        GetConstraintTypeFromText = 0
        For i = 1 To mvarNumConstraintTypes
            If mvarConstraintTypeName(i) = SearchText Then
                GetConstraintTypeFromText = i
                Exit For
            End If
        Next i
    End Function

    ''' <summary>
    ''' Largest NumConstraintParams over all sets. It starts at 0, so a manager with no sets returns
    ''' 0.
    ''' </summary>
    Public Function GetMaxParamPerSet() As Integer
        Dim i As Integer

        GetMaxParamPerSet = 0
        For i = 1 To mvarNumConstraintSets
            ' Each set's parameter count is folded in with Maximum, carrying the running result
            ' forward.
            GetMaxParamPerSet = Maximum(GetMaxParamPerSet, mvarConstraintSet(i).NumConstraintParams)
        Next
    End Function

    ''' <summary>
    ''' Builds the type table for one object kind. SetType -1 gives pipes, 9 control valves, 17
    ''' pumps and 0 junctions. Rows are appended in a fixed order, and sets refer to them by row
    ''' number, so inserting a row shifts the meaning of every later row index.
    ''' </summary>
    Public Sub InitializeConstraintTypes(ByRef SetType As Integer)
        Dim Index As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Stored before the Select, so an unsupported SetType is still recorded even though no
        ' table is built for it.
        mvarManagerType = SetType
        ' Any SetType without a Case leaves the previous arrays and row count untouched. Before
        ' the first successful call, the table is empty and lookups return 0.
        Select Case SetType
            Case -1
                ' Pipe Constraints

                mvarNumConstraintTypes = 69 'Updated for Release 2
                ' Plain ReDim discards the old rows, so calling again with another SetType
                ' replaces the table rather than adding to it. 69 is an upper limit that is
                ' trimmed to the filled count at the end of this branch.
                ReDim mvarConstraintTypeName(mvarNumConstraintTypes)
                ReDim mvarConstraintType(mvarNumConstraintTypes)
                ReDim mvarConstraintUnitType(mvarNumConstraintTypes)
                ReDim mvarConstraintValidClosed(mvarNumConstraintTypes)
                ReDim mvarConstraintMinMax(mvarNumConstraintTypes)
                ReDim mvarConstraintTypeFamilyName(mvarNumConstraintTypes)
                ReDim mvarConstraintTypeLocation(mvarNumConstraintTypes)

                'Constraint Names - Updated December 2005 (Rel 10)
                Index = 0

                ' Pipe rows 1 and 2: mass flow rate maximum and minimum, with no inlet/outlet
                ' location (-1).
                Index = Index + 1
                mvarConstraintTypeName(Index) = "Mass Flow Rate Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_MFLOW
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_MASSFLOW
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Mass Flow Rate"
                mvarConstraintTypeLocation(Index) = -1

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Mass Flow Rate Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_MFLOW
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_MASSFLOW
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Mass Flow Rate"
                mvarConstraintTypeLocation(Index) = -1

                ' Pipe rows 3 and 4: pressure gradient pair.
                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Gradient Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_PGRAD
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PSPGRDNT
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Gradient"
                mvarConstraintTypeLocation(Index) = -1

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Gradient Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_PGRAD
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PSPGRDNT
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Gradient"
                mvarConstraintTypeLocation(Index) = -1

                Index = Index + 1
                ' Pipe rows 5 to 10: stagnation pressure maximum and minimum at inlet, outlet and
                ' overall, each row tagged with its CONSTR_LOCATION constant.
                mvarConstraintTypeName(Index) = "Pressure Stagnation Inlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_P_INLET_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Stagnation"
                ' CStr turns the location constant into text for the String array;
                ' ConstraintTypeLocation converts it back with CInt.
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Stagnation Inlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_P_INLET_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Stagnation"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Stagnation Outlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_P_OUTLET_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Stagnation"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Stagnation Outlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_P_OUTLET_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Stagnation"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Stagnation Overall Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_P_OVERALL_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Stagnation"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OVERALL)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Stagnation Overall Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_P_OVERALL_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Stagnation"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OVERALL)

                Index = Index + 1
                ' Pipe rows 11 to 16: static pressure at inlet, outlet and overall, in the same
                ' Max/Min order as the stagnation rows.
                mvarConstraintTypeName(Index) = "Pressure Static Inlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_P_INLET_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Static Inlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_P_INLET_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Static Outlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_P_OUTLET_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Static Outlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_P_OUTLET_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Static Overall Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_P_OVERALL_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OVERALL)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Static Overall Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_P_OVERALL_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OVERALL)

                Index = Index + 1
                ' Pipe rows 17 to 22: Reynolds number at inlet, outlet and overall.
                mvarConstraintTypeName(Index) = "Reynolds Number Inlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_REYNOLDS_INLET
                ' -1 instead of a UnitsConstants value, because the Reynolds and Mach rows carry
                ' no unit family.
                mvarConstraintUnitType(Index) = -1
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Reynolds Number"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Reynolds Number Inlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_REYNOLDS_INLET
                mvarConstraintUnitType(Index) = -1
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Reynolds Number"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Reynolds Number Outlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_REYNOLDS_OUTLET
                mvarConstraintUnitType(Index) = -1
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Reynolds Number"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Reynolds Number Outlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_REYNOLDS_OUTLET
                mvarConstraintUnitType(Index) = -1
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Reynolds Number"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Reynolds Number Overall Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_REYNOLDS_OVERALL
                mvarConstraintUnitType(Index) = -1
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Reynolds Number"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OVERALL)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Reynolds Number Overall Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_REYNOLDS_OVERALL
                mvarConstraintUnitType(Index) = -1
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Reynolds Number"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OVERALL)

                Index = Index + 1
                ' Pipe rows 23 to 28: Mach number at inlet, outlet and overall, also with unit
                ' type -1.
                mvarConstraintTypeName(Index) = "Mach Number Inlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_MACH_INLET
                mvarConstraintUnitType(Index) = -1
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Mach Number"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Mach Number Inlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_MACH_INLET
                mvarConstraintUnitType(Index) = -1
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Mach Number"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Mach Number Outlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_MACH_OUTLET
                mvarConstraintUnitType(Index) = -1
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Mach Number"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Mach Number Outlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_MACH_OUTLET
                mvarConstraintUnitType(Index) = -1
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Mach Number"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Mach Number Overall Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_MACH_OVERALL
                mvarConstraintUnitType(Index) = -1
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Mach Number"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OVERALL)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Mach Number Overall Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_MACH_OVERALL
                mvarConstraintUnitType(Index) = -1
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Mach Number"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OVERALL)

                Index = Index + 1
                ' Pipe rows 29 to 32: stagnation and static pressure drop pairs, using the U_DP
                ' unit family rather than U_PRESSURE.
                mvarConstraintTypeName(Index) = "Pressure Drop Stagnation Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_DPO
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Drop Stagnation"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Drop Stagnation Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_DPO
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Drop Stagnation"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Drop Static Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_DP
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Drop Static"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Drop Static Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_DP
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Drop Static"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                ' Pipe rows 33 to 36: stagnation temperature at inlet and outlet. There are no
                ' overall temperature rows.
                mvarConstraintTypeName(Index) = "Temperature Stagnation Inlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_T_INLET_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_TEMPERATURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Temperature Stagnation"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Temperature Stagnation Inlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_T_INLET_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_TEMPERATURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Temperature Stagnation"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Temperature Stagnation Outlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_T_OUTLET_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_TEMPERATURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Temperature Stagnation"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Temperature Stagnation Outlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_T_OUTLET_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_TEMPERATURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Temperature Stagnation"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                ' Pipe rows 37 to 40: static temperature at inlet and outlet.
                mvarConstraintTypeName(Index) = "Temperature Static Inlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_T_INLET_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_TEMPERATURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Temperature Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Temperature Static Inlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_T_INLET_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_TEMPERATURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Temperature Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Temperature Static Outlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_T_OUTLET_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_TEMPERATURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Temperature Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Temperature Static Outlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_T_OUTLET_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_TEMPERATURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Temperature Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                ' Pipe rows 41 and 42: velocity pair.
                mvarConstraintTypeName(Index) = "Velocity Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_VEL
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_VELOCITY
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Velocity"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Velocity Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_VEL
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_VELOCITY
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Velocity"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                ' Pipe rows 43 and 44: volumetric flow rate pair.
                mvarConstraintTypeName(Index) = "Volumetric Flow Rate Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_VFLOW
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_VOLFLOW
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Volumetric Flow Rate"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Volumetric Flow Rate Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_VFLOW
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_VOLFLOW
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Volumetric Flow Rate"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                ' <REL 6> New constraints for Pipe
                Index = Index + 1
                ' Pipe rows 45 to 48: stagnation enthalpy at inlet and outlet.
                mvarConstraintTypeName(Index) = "Enthalpy Stagnation Inlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_H_INLET_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_ENTHALPY
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Enthalpy Stagnation"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Enthalpy Stagnation Inlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_H_INLET_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_ENTHALPY
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Enthalpy Stagnation"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Enthalpy Stagnation Outlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_H_OUTLET_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_ENTHALPY
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Enthalpy Stagnation"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Enthalpy Stagnation Outlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_H_OUTLET_STAG
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_ENTHALPY
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Enthalpy Stagnation"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                ' Pipe rows 49 to 52: static enthalpy at inlet and outlet. This is the last row
                ' when the two ratio rows below are not added.
                mvarConstraintTypeName(Index) = "Enthalpy Static Inlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_H_INLET_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_ENTHALPY
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Enthalpy Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Enthalpy Static Inlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_H_INLET_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_ENTHALPY
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Enthalpy Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_INLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Enthalpy Static Outlet Maximum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_H_OUTLET_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_ENTHALPY
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Enthalpy Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Enthalpy Static Outlet Minimum"
                mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MIN_H_OUTLET_STATIC
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_ENTHALPY
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Enthalpy Static"
                mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_OUTLET)

                ' The two ratio rows exist only when EnableDalnoliaConstraints is True.
                ' Without them the pipe table ends at row 52, and GetConstrintIndexFromID
                ' returns 0 for CNPIPE_MAX_MOP_MAOP_RATIO and CNPIPE_MAX_OD_WALLTHICK_RATIO.
                If EnableDalnoliaConstraints = True Then
                    ' Dalnolia requests new constraints at 10/4/12_Rev_726 -----
                    Index = Index + 1
                    mvarConstraintTypeName(Index) = "MOP / MAOP Ratio Maximum" ' new
                    mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_MOP_MAOP_RATIO ' new constants
                    mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_FRACTION
                    ' The ratio rows are the only rows in any table whose ValidClosed value is
                    ' True.
                    mvarConstraintValidClosed(Index) = True
                    mvarConstraintMinMax(Index) = 1
                    mvarConstraintTypeFamilyName(Index) = "MOP / MAOP Ratio"
                    mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_NONE)

                    Index = Index + 1
                    mvarConstraintTypeName(Index) = "OD/Wall Thickness Ratio Maximum"
                    mvarConstraintType(Index) = pipeconstEnums.CNPIPE_MAX_OD_WALLTHICK_RATIO
                    mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_FRACTION
                    mvarConstraintValidClosed(Index) = True
                    mvarConstraintMinMax(Index) = 1
                    mvarConstraintTypeFamilyName(Index) = "OD/Wall Thickness Ratio"
                    mvarConstraintTypeLocation(Index) = CStr(CONSTR_LOCATION_NONE)
                End If ' Rev 6.0.1200.28044, DalnoLia constraints is change to non-Dalnolia project, 

                ' Trims the arrays to the rows actually filled. For example, 69 are allocated and
                ' 52 or 54 are filled, so the count becomes 52 or 54. This keeps the properties'
                ' bound checks and the lookup loops away from empty rows holding code 0 and no
                ' name.
                If mvarNumConstraintTypes <> Index Then ' these should be equal
                    mvarNumConstraintTypes = Index
                    ReDim Preserve mvarConstraintTypeName(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintType(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintUnitType(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintValidClosed(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintMinMax(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintTypeFamilyName(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintTypeLocation(mvarNumConstraintTypes)
                End If

            ' Control-valve table, SetType 9: 11 rows allocated, 8 filled, trimmed at the end of
            ' the branch.
            Case 9

                mvarNumConstraintTypes = 11 'Updated November 2005 (Rel 10)
                ReDim mvarConstraintTypeName(mvarNumConstraintTypes)
                ReDim mvarConstraintType(mvarNumConstraintTypes)
                ReDim mvarConstraintUnitType(mvarNumConstraintTypes)
                ReDim mvarConstraintValidClosed(mvarNumConstraintTypes)
                ReDim mvarConstraintMinMax(mvarNumConstraintTypes)
                ReDim mvarConstraintTypeFamilyName(mvarNumConstraintTypes)
                ReDim mvarConstraintTypeLocation(mvarNumConstraintTypes)

                'Constraint Names
                Index = 0

                ' Valve rows 1 and 2: Cv maximum and minimum.
                Index = Index + 1
                mvarConstraintTypeName(Index) = "Cv Valve Maximum"
                mvarConstraintType(Index) = cvconstEnum.CN_CV_MAX_CV
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_CVALUE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Cv Valve"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Cv Valve Minimum"
                mvarConstraintType(Index) = cvconstEnum.CN_CV_MIN_CV
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_CVALUE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Cv Valve"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                ' Valve rows 3 and 4: open percentage, in the U_FRACTION unit family.
                Index = Index + 1
                mvarConstraintTypeName(Index) = "Open Percentage Maximum"
                mvarConstraintType(Index) = cvconstEnum.CN_CV_MAX_OPENPCT
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_FRACTION
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Open Percentage"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Open Percentage Minimum"
                mvarConstraintType(Index) = cvconstEnum.CN_CV_MIN_OPENPCT
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_FRACTION
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Open Percentage"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                ' Valve rows 5 to 8: stagnation and static pressure drop pairs.
                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Drop Stagnation Maximum"
                mvarConstraintType(Index) = cvconstEnum.CN_CV_MAX_DPO
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Drop Stagnation"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Drop Stagnation Minimum"
                mvarConstraintType(Index) = cvconstEnum.CN_CV_MIN_DPO
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Drop Stagnation"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Drop Static Maximum"
                mvarConstraintType(Index) = cvconstEnum.CN_CV_MAX_DP
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Drop Static"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Drop Static Minimum"
                mvarConstraintType(Index) = cvconstEnum.CN_CV_MIN_DP
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Drop Static"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                ' Trims the valve arrays from 11 to the 8 rows filled above.
                If mvarNumConstraintTypes <> Index Then ' these should be equal
                    mvarNumConstraintTypes = Index
                    ReDim Preserve mvarConstraintTypeName(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintType(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintUnitType(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintValidClosed(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintMinMax(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintTypeFamilyName(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintTypeLocation(mvarNumConstraintTypes)
                End If
            ' Pump table, SetType 17: 25 rows allocated, 12 filled, trimmed at the end of the
            ' branch.
            Case 17

                mvarNumConstraintTypes = 25 'Updated November 2005 (Rel 10)
                ReDim mvarConstraintTypeName(mvarNumConstraintTypes)
                ReDim mvarConstraintType(mvarNumConstraintTypes)
                ReDim mvarConstraintUnitType(mvarNumConstraintTypes)
                ReDim mvarConstraintValidClosed(mvarNumConstraintTypes)
                ReDim mvarConstraintMinMax(mvarNumConstraintTypes)
                ReDim mvarConstraintTypeFamilyName(mvarNumConstraintTypes)
                ReDim mvarConstraintTypeLocation(mvarNumConstraintTypes)

                'Constraint Names
                Index = 0

                ' Pump rows 1 and 2: static pressure pair.
                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Static Maximum"
                mvarConstraintType(Index) = pumpconstEnum.CNPUMP_MAX_PRES
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Static"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Static Minimum"
                mvarConstraintType(Index) = pumpconstEnum.CNPUMP_MIN_PRES
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_PRESSURE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Static"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                ' Pump rows 3 to 6: stagnation and static pressure rise pairs, in the U_DP family.
                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Rise Stagnation Maximum"
                mvarConstraintType(Index) = pumpconstEnum.CNPUMP_MAX_DPO
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Rise Stagnation"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Rise Stagnation Minimum"
                mvarConstraintType(Index) = pumpconstEnum.CNPUMP_MIN_DPO
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Rise Stagnation"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Rise Static Maximum"
                mvarConstraintType(Index) = pumpconstEnum.CNPUMP_MAX_DP
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Rise Static"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Rise Static Minimum"
                mvarConstraintType(Index) = pumpconstEnum.CNPUMP_MIN_DP
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Rise Static"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                ' Pump rows 7 and 8: power pair, in the U_HEATRATE unit family.
                Index = Index + 1
                mvarConstraintTypeName(Index) = "Power Maximum"
                mvarConstraintType(Index) = pumpconstEnum.CNPUMP_MAX_POWER
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_HEATRATE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Power"
                mvarConstraintTypeLocation(Index) = -1 ' added to solve an error: Not set to an object reference 12/9/2008 Rev 606

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Power Minimum"
                mvarConstraintType(Index) = pumpconstEnum.CNPUMP_MIN_POWER
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_HEATRATE
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Power"
                mvarConstraintTypeLocation(Index) = -1 ' added to solve an error: Not set to an object reference 12/9/2008 Rev 606

                ' Pump rows 9 and 10: percent flow of BEP, in the U_FRACTION family.
                Index = Index + 1
                mvarConstraintTypeName(Index) = "% Flow of BEP Maximum"
                mvarConstraintType(Index) = pumpconstEnum.CNPUMP_MAX_PCT_BEP
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_FRACTION
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "% Flow of BEP"
                mvarConstraintTypeLocation(Index) = -1 ' added to solve an error: Not set to an object reference 12/9/2008 Rev 606

                Index = Index + 1
                mvarConstraintTypeName(Index) = "% Flow of BEP Minimum"
                mvarConstraintType(Index) = pumpconstEnum.CNPUMP_MIN_PCT_BEP
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_FRACTION
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "% Flow of BEP"
                mvarConstraintTypeLocation(Index) = -1 ' added to solve an error: Not set to an object reference 12/9/2008 Rev 606

                ' Pump rows 11 and 12: speed, also in the U_FRACTION family.
                Index = Index + 1
                mvarConstraintTypeName(Index) = "Speed Maximum"
                mvarConstraintType(Index) = pumpconstEnum.CNPUMP_MAX_SPEED
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_FRACTION
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Speed"
                mvarConstraintTypeLocation(Index) = -1 ' added to solve an error: Not set to an object reference 12/9/2008 Rev 606

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Speed Minimum"
                mvarConstraintType(Index) = pumpconstEnum.CNPUMP_MIN_SPEED
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_FRACTION
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Speed"
                mvarConstraintTypeLocation(Index) = -1 ' added to solve an error: Not set to an object reference 12/9/2008 Rev 606

                ' Trims the pump arrays from 25 to the 12 rows filled above.
                If mvarNumConstraintTypes <> Index Then ' these should be equal
                    mvarNumConstraintTypes = Index
                    ReDim Preserve mvarConstraintTypeName(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintType(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintUnitType(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintValidClosed(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintMinMax(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintTypeFamilyName(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintTypeLocation(mvarNumConstraintTypes)
                End If
            ' Junction table, SetType 0: 13 rows allocated, 7 filled, trimmed at the end of the
            ' branch.
            Case 0

                mvarNumConstraintTypes = 13 'Updated November 2005 (Rel 10)
                ReDim mvarConstraintTypeName(mvarNumConstraintTypes)
                ReDim mvarConstraintType(mvarNumConstraintTypes)
                ReDim mvarConstraintUnitType(mvarNumConstraintTypes)
                ReDim mvarConstraintValidClosed(mvarNumConstraintTypes)
                ReDim mvarConstraintMinMax(mvarNumConstraintTypes)
                ReDim mvarConstraintTypeFamilyName(mvarNumConstraintTypes)
                ReDim mvarConstraintTypeLocation(mvarNumConstraintTypes)

                'Constraint Names
                Index = 0

                ' Junction rows 1 and 2: mass outflow pair (codes 306 and 307).
                Index = Index + 1
                mvarConstraintTypeName(Index) = "Mass Outflow Maximum"
                mvarConstraintType(Index) = jctconstEnum.CN_JCT_MAX_MFLOW
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_MASSFLOW
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Mass Outflow"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Mass Outflow Minimum"
                mvarConstraintType(Index) = jctconstEnum.CN_JCT_MIN_MFLOW
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_MASSFLOW
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Mass Outflow"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                ' Junction row 3: shutoff delta pressure, the only row in any table that is a
                ' maximum without a matching minimum.
                Index = Index + 1
                mvarConstraintTypeName(Index) = "Maximum Shutoff Delta Pressure"
                mvarConstraintType(Index) = jctconstEnum.CN_JCT_MAX_SHUTOFF_DP
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Shutoff Delta Pressure"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                ' Junction rows 4 to 7: stagnation and static pressure drop pairs (codes 308, 309,
                ' 312 and 313).
                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Drop Stagnation Maximum"
                mvarConstraintType(Index) = jctconstEnum.CN_JCT_MAX_DPO
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Drop Stagnation"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Drop Stagnation Minimum"
                mvarConstraintType(Index) = jctconstEnum.CN_JCT_MIN_DPO
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Drop Stagnation"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Drop Static Maximum"
                mvarConstraintType(Index) = jctconstEnum.CN_JCT_MAX_DP
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = 1
                mvarConstraintTypeFamilyName(Index) = "Pressure Drop Static"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                Index = Index + 1
                mvarConstraintTypeName(Index) = "Pressure Drop Static Minimum"
                mvarConstraintType(Index) = jctconstEnum.CN_JCT_MIN_DP
                mvarConstraintUnitType(Index) = UnitsConversion.UnitsConstants.U_DP
                mvarConstraintValidClosed(Index) = False
                mvarConstraintMinMax(Index) = -1
                mvarConstraintTypeFamilyName(Index) = "Pressure Drop Static"
                mvarConstraintTypeLocation(Index) = -1 ' added Rev 809 d5/23/1878

                ' Trims the junction arrays from 13 to the 7 rows filled above.
                If mvarNumConstraintTypes <> Index Then ' these should be equal
                    mvarNumConstraintTypes = Index
                    ReDim Preserve mvarConstraintTypeName(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintType(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintUnitType(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintValidClosed(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintMinMax(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintTypeFamilyName(mvarNumConstraintTypes)
                    ReDim Preserve mvarConstraintTypeLocation(mvarNumConstraintTypes)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Fills a list box with one item per set: Name holds the set name and Value holds its set
    ''' index. ObjType -2, the default, lists every set; any other value lists only sets for which
    ''' IsRelevantConstraintSet is True.
    ''' </summary>
    Public Sub LoadConstraintList(ByRef SourceControl As AFTListBox, Optional ByRef ObjType As Integer = -2) 'Objtype method addedd Rev 702.11
        Dim SetIndex As Integer
        Dim litem As AFTListItem ' Rev 1125

        ' Items are added between BindStart and BindEnd on the control.
        SourceControl.BindStart()
        For SetIndex = 1 To mvarNumConstraintSets
            ' Or evaluates both sides, so IsRelevantConstraintSet still runs when ObjType is -2.
            ' The left side is already True in that case, so the item is listed regardless.
            If (ObjType = -2) Or IsRelevantConstraintSet(ObjType, mvarConstraintSet(SetIndex)) Then 'Objtype method added Rev 702.11
                litem = New AFTListItem
                litem.Name = mvarConstraintSet(SetIndex).SetName
                ' The item keeps the real set index, not its list position. For example, if only
                ' sets 1 and 3 pass the filter, the two items carry Values 1 and 3.
                litem.Value = SetIndex
                SourceControl.AFTList.Add(litem)
            End If
        Next SetIndex
        SourceControl.BindEnd()
    End Sub

    ''' <summary>
    ''' Same fill as the list-box overload, for a checked list box. The filter and Name/Value
    ''' meanings are identical.
    ''' </summary>
    Public Sub LoadConstraintList(ByRef SourceControl As AFTCheckedListBox, Optional ByRef ObjType As Integer = -2) 'Objtype method addedd Rev 702.11
        Dim SetIndex As Integer
        Dim litem As AFTListItem ' Rev 1125

        SourceControl.BindStart()
        For SetIndex = 1 To mvarNumConstraintSets
            ' As in the other overload, the -2 test short-circuits nothing; Or still evaluates
            ' IsRelevantConstraintSet.
            If (ObjType = -2) Or IsRelevantConstraintSet(ObjType, mvarConstraintSet(SetIndex)) Then 'Objtype method added Rev 702.11
                litem = New AFTListItem
                litem.Name = mvarConstraintSet(SetIndex).SetName
                litem.Value = SetIndex
                SourceControl.AFTList.Add(litem)
            End If
        Next SetIndex
        SourceControl.BindEnd()
    End Sub

    ''' <summary>
    ''' Writes one set as a header line followed by one line per parameter, the layout
    ''' ReadConstraintSetsFromFile parses. A SetIndex outside 1..NumConstraintSets writes nothing.
    ''' NewSetNumber lets a caller renumber sets on output; 0 keeps the in-memory index.
    ''' </summary>
    Sub WriteConstraintSet(ByRef SetIndex As Integer, ByRef FileNum As Integer, Optional ByRef NewSetNumber As Integer = 0)
        Dim i As Integer
        Dim OutNumber As Integer
        Dim strTemp As String

        If EXE_Mode Then On Error Resume Next ' Rev 1017 5/20/2009 exe mode in control

        'Check for a valid Set Index
        If SetIndex <= 0 Or SetIndex > mvarNumConstraintSets Then Exit Sub

        'Write out a single Set's data
        'The Object writes out its SetNumber (and SetName) with its data as follows:
        ' SetNumber, SetName ... followed by the dataline containing the data
        If NewSetNumber = 0 Then
            ' With NewSetNumber 0, set 5 is written as "Constraint Set 5"; with NewSetNumber 2,
            ' the same set is written as "Constraint Set 2".
            OutNumber = SetIndex
        Else
            OutNumber = NewSetNumber
        End If

        With mvarConstraintSet(SetIndex)
            ' For example, set 3 named Main with 4 parameters produces "Constraint Set 3= Main,4".
            ' The reader's AddFluidComma call restores what RemoveFluidComma takes out of the
            ' name, and the comma after the name separates it from the parameter count.
            strTemp = "Constraint Set " & ToSTR(OutNumber) & "= " & _
                RemoveFluidComma(.SetName, "", True) & ","
            strTemp = strTemp & ToSTR(.NumConstraintParams)
            ' The header must start with "Constraint", because the reader jumps to its error path
            ' when a header line does not.
            PrintLine(FileNum, strTemp)
            For i = 1 To .NumConstraintParams
                ' BuildData supplies each parameter's data line. The reader's ReadDataLine
                ' consumes one line per parameter, matching this loop.
                PrintLine(FileNum, .BuildData(i))
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Reads the "Number Constraint Sets" line, then for each set a header written by
    ''' WriteConstraintSet followed by its data lines. New names become sets appended after any
    ''' existing ones. A name already present shows a message and its data lines are skipped. The
    ''' number in each header is not used; each set gets the next free index.
    ''' </summary>
    Sub ReadConstraintSetsFromFile(ByRef FileNum As Integer, ByRef ErrFlag As Integer)
        'Expects a line structured as follows:
        'Number of Constraint Sets [non-negative integer]

        ' Collect the pipe data.  No checking is done to
        'make sure the data is valid - the main program will
        'interpret the data and determine whether or not
        'it is valid.

        Dim i As Integer
        Dim strLineIn As String
        Dim IStart As Integer
        Dim j As Integer
        Dim NumSets As Integer
        Dim ConsSetName As String
        Dim NewSetIndex As Integer
        Dim NumConstraintParamsTemp As Integer
        Dim k As Integer
        Const Reserved0 As Integer = 0

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Cleared so that a header with no readable name leaves an empty name rather than the
        ' previous set's name.
        ConsSetName = ""
        ' Reads the set count into NumSets and sets ErrFlag. A nonzero ErrFlag skips the whole
        ' loop and ends at ErrHandler with -1.
        NEWReadNumberOfItems(FileNum, "Number Constraint Sets", NumSets, ErrFlag, False)
        If ErrFlag = 0 Then

            For i = 1 To NumSets
                ' One header line per set. The data lines are consumed below, either by skipping
                ' or by ReadDataLine.
                strLineIn = NewLineInput(FileNum)
                'NOTE: we are not checking for valid input data flagged by the ErrFlag:
                'this is because we don't want to go into the ErrHandler
                If Left(strLineIn, 10) <> "Constraint" Then GoTo ErrHandler '813 Names read in read
                ' Position just after "=". For "Constraint Set 2= Main,3", "=" is character 17, so
                ' parsing starts at 18.
                IStart = InStr(strLineIn, "=") + 1
                ' The parentheses around strLineIn pass a copy of the line, so GetStringData
                ' cannot replace the variable through its ByRef parameter.
                Call GetStringData((strLineIn), IStart, Reserved0, ConsSetName, ErrFlag, True) 'Read set name from the line
                ConsSetName = AddFluidComma(ConsSetName, True) 'Add comma to Dalnolia as it was deleted during writing process

                ' Duplicate names are not merged or renamed. The existing set is kept, and the
                ' incoming one is dropped after the message.
                If CheckDupConstraintSetName(ConsSetName) = True Then 'Rev 478
                    'UPGRADE_WARNING: Return value of function MsgBox has changed from Integer to MsgBoxResult with new statement 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="24EDBAA2-FAD9-4C79-B8D2-E74F68A7CC65"'
                    Call MsgBox("Constraint Set: " & ConsSetName & " already exists.", MsgBoxStyle.Exclamation, AFTAppName)
                    ' IStart is passed on to read the parameter count that follows the name in the
                    ' header, so the right number of lines can be skipped.
                    Call GetIntegerData((strLineIn), IStart, Reserved0, NumConstraintParamsTemp, ErrFlag)
                    ' Skips exactly one line per parameter, matching the one line per parameter
                    ' that WriteConstraintSet writes. Without this, the next header read would
                    ' land on a data line and jump to ErrHandler.
                    For j = 1 To NumConstraintParamsTemp 'skip past the lines containing the constraint set data
                        strLineIn = NewLineInput(FileNum)
                    Next j
                Else ' Set does not exist
                    ' The new set is empty until the loop below adds its parameters.
                    NewSetIndex = CreateConstraintSet(ConsSetName)
                    Call GetIntegerData((strLineIn), IStart, Reserved0, NumConstraintParamsTemp, ErrFlag)
                    For k = 1 To NumConstraintParamsTemp
                        ' Each call reads one parameter's data line from the file into the new
                        ' set.
                        mvarConstraintSet(NewSetIndex).ReadDataLine(FileNum, ErrFlag)
                    Next k
                End If
            Next i

            ' Restore Error Handling
            ErrFlag = 0
            ' ErrFlag is reset to 0 before returning, so flags set by the per-line parses in the
            ' loop are not reported to the caller.
            Exit Sub
        End If

ErrHandler:
        ' Every path here ends the read with ErrFlag -1. A header that does not start with
        ' "Constraint" leaves the remaining sets unread, and the sets created so far stay in
        ' the manager.
        ErrFlag = -1 'Error Condition
        Exit Sub
    End Sub

    ''' <summary>
    ''' Starts with no type rows and no sets. Properties return their defaults and lookups return 0
    ''' until InitializeConstraintTypes builds a table.
    ''' </summary>
    Sub New()
        Call Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Initialize_Renamed()

        mvarNumConstraintTypes = 0
        mvarNumConstraintSets = 0
    End Sub

    ''' <summary>
    ''' Run by the garbage collector when the object is finalized; it forwards to the terminate
    ''' routine.
    ''' </summary>
    Protected Overloads Overrides Sub Finalize()
        Class_Terminate_Renamed()
    End Sub

    ''' <summary>
    ''' Resets both counts and releases the name, code and unit arrays and every set reference. The
    ''' other four row arrays are not cleared here.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        Dim j As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        mvarNumConstraintTypes = 0
        mvarConstraintTypeName = Nothing
        mvarConstraintType = Nothing
        mvarConstraintUnitType = Nothing
        For j = 1 To mvarNumConstraintSets
            mvarConstraintSet(j) = Nothing
        Next j
        mvarNumConstraintSets = 0
    End Sub

    ''' <summary>
    ''' Says whether a constraint code applies to an object type code: -1 pipes, 17 pumps, 9 control
    ''' valves, and junction type codes 16, 8 and the listed group. Any other ObjType, including -2,
    ''' returns False. For example, ObjType 17 with 212 falls in 212 To 213 and returns True, while
    ''' 207 matches no range.
    ''' </summary>
    Public Function IsValidConstraint(ByRef ObjType As Integer, ByRef ConstraintType As Integer) As Boolean
        IsValidConstraint = False ' Initialize to False 10/28/08

        Select Case ObjType
            ' Pipe codes pass in six ranges: 1 to 10, 14 to 23, 38 to 49, 50 to 53, 54 to 61 and
            ' 62 to 69. Codes 11 to 13 and 24 to 37 match none of them.
            Case -1
                Select Case ConstraintType
                    'Performance Requirements
                    Case pipeconstEnums.CNPIPE_MAX_VEL To pipeconstEnums.CNPIPE_MIN_MFLOW
                        IsValidConstraint = True
                    Case pipeconstEnums.CNPIPE_MAX_P_OVERALL_STAG To pipeconstEnums.CNPIPE_MIN_P_OUTLET_STATIC
                        IsValidConstraint = True
                    Case pipeconstEnums.CNPIPE_MAX_REYNOLDS_OVERALL To pipeconstEnums.CNPIPE_MIN_MACH_OUTLET
                        IsValidConstraint = True
                    Case pipeconstEnums.CNPIPE_MAX_DPO To pipeconstEnums.CNPIPE_MIN_DP
                        IsValidConstraint = True
                    Case pipeconstEnums.CNPIPE_MAX_T_INLET_STAG To pipeconstEnums.CNPIPE_MIN_T_OUTLET_STATIC
                        IsValidConstraint = True
                    Case pipeconstEnums.CNPIPE_MAX_H_INLET_STAG To pipeconstEnums.CNPIPE_MIN_H_OUTLET_STATIC
                        IsValidConstraint = True
                End Select
            ' The six pump ranges cover exactly the twelve codes placed in the pump table; 201 to
            ' 204, 207 to 209 and 214 to 217 return False.
            Case 17
                Select Case ConstraintType
                    Case pumpconstEnum.CNPUMP_MAX_DPO To pumpconstEnum.CNPUMP_MIN_DPO
                        IsValidConstraint = True
                    Case pumpconstEnum.CNPUMP_MAX_PRES To pumpconstEnum.CNPUMP_MIN_PRES
                        IsValidConstraint = True
                    Case pumpconstEnum.CNPUMP_MAX_POWER To pumpconstEnum.CNPUMP_MIN_POWER
                        IsValidConstraint = True
                    Case pumpconstEnum.CNPUMP_MAX_PCT_BEP To pumpconstEnum.CNPUMP_MIN_PCT_BEP
                        IsValidConstraint = True
                    Case pumpconstEnum.CNPUMP_MAX_SPEED To pumpconstEnum.CNPUMP_MIN_SPEED
                        IsValidConstraint = True
                    Case pumpconstEnum.CNPUMP_MAX_DP To pumpconstEnum.CNPUMP_MIN_DP
                        IsValidConstraint = True
                    ' Any other pump code leaves the False assigned at the top.
                    Case Else ' Rev 701.18
                End Select
            ' Valve codes 101 to 104 and 108 to 111 pass, matching the eight valve rows; 105 to
            ' 107 return False.
            Case 9
                Select Case ConstraintType
                    Case cvconstEnum.CN_CV_MAX_DPO To cvconstEnum.CN_CV_MIN_OPENPCT
                        IsValidConstraint = True
                    Case cvconstEnum.CN_CV_MAX_CV To cvconstEnum.CN_CV_MIN_CV
                        IsValidConstraint = True
                    Case cvconstEnum.CN_CV_MAX_DP To cvconstEnum.CN_CV_MIN_DP
                        IsValidConstraint = True
                End Select
            ' Junction type 16 accepts only the mass outflow pair, 306 and 307.
            Case 16
                Select Case ConstraintType
                    Case jctconstEnum.CN_JCT_MAX_MFLOW To jctconstEnum.CN_JCT_MIN_MFLOW
                        IsValidConstraint = True
                End Select
            ' Junction type 8 accepts the shutoff code 302 plus the stagnation and static
            ' pressure-drop pairs, but not mass outflow.
            Case 8
                Select Case ConstraintType
                    Case jctconstEnum.CN_JCT_MAX_SHUTOFF_DP
                        IsValidConstraint = True
                    Case jctconstEnum.CN_JCT_MAX_DPO To jctconstEnum.CN_JCT_MIN_DPO
                        IsValidConstraint = True
                    Case jctconstEnum.CN_JCT_MAX_DP To jctconstEnum.CN_JCT_MIN_DP
                        IsValidConstraint = True
                End Select
            ' These junction type codes accept only the two pressure-drop pairs, 308 to 309 and
            ' 312 to 313.
            Case 6, 10, 12, 13, 14, 15, 20, 21
                Select Case ConstraintType
                    Case jctconstEnum.CN_JCT_MAX_DPO To jctconstEnum.CN_JCT_MIN_DPO
                        IsValidConstraint = True
                    Case jctconstEnum.CN_JCT_MAX_DP To jctconstEnum.CN_JCT_MIN_DP
                        IsValidConstraint = True
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Gives the display text for the junction type a junction code belongs to. For example, 306
    ''' gives JunctionTypeText(16), 302 gives JunctionTypeText(8), and 310 gives "Multiple".
    ''' Non-junction codes give an empty string.
    ''' </summary>
    Public Function ValidJunctionType(ByRef ConstraintType As Integer) As String
        Select Case ConstraintType
            ' The range 304 To 307 covers both volumetric and mass flow codes.
            Case jctconstEnum.CN_JCT_MAX_VFLOW To jctconstEnum.CN_JCT_MIN_MFLOW
                ValidJunctionType = JunctionTypeText(16)
            ' A Case with a list matches if any item matches: 301 alone, or anything from 308 to
            ' 313.
            Case jctconstEnum.CN_JCT_MIN_PV_MARGIN, jctconstEnum.CN_JCT_MAX_DPO To jctconstEnum.CN_JCT_MIN_DP
                ValidJunctionType = "Multiple"
            ' Covers 302 and 303, the two shutoff codes.
            Case jctconstEnum.CN_JCT_MAX_SHUTOFF_DP To jctconstEnum.CN_JCT_MAX_SHUTOFF_DH
                ValidJunctionType = JunctionTypeText(8)
            Case Else
                ValidJunctionType = ""
        End Select
    End Function

    ''' <summary>
    ''' True as soon as any parameter of the set is valid for ObjType under IsValidConstraint. A set
    ''' with no parameters returns False.
    ''' </summary>
    Public Function IsRelevantConstraintSet(ByRef ObjType As Integer, ByRef localConstraintSet As CConstraintSet) As Boolean
        Dim j As Integer

        IsRelevantConstraintSet = False
        With localConstraintSet
            For j = 1 To .NumConstraintParams
                ' The set's ConstraintIndex is a row of this manager's table, turned into an enum
                ' code here. For example, row 41 of the pipe table gives code 1, which passes for
                ' ObjType -1.
                If IsValidConstraint(ObjType, mvarConstraintType(.ConstraintIndex(j))) Then
                    IsRelevantConstraintSet = True
                    Exit Function
                End If
            Next j
        End With
    End Function

    'UPGRADE_TODO: Parameter SetType was changed from ByVal to ByRef. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'
    Public Sub StoreConstraintManager(ByRef OtherConstraintManager As CConstraintManager, ByRef SetType As Integer)
        'Clears OtherConstraintManager of constraint sets and copies in the constraintsets from this
        'Constraint Manager.
        Dim ConstraintType As Integer
        Dim ParamName As String
        Dim ParamValue As Single
        Dim ParamUnits As String ' units must be String=>.Value(param, units)
        Dim i As Integer
        Dim SetIndexTemp As Integer
        Dim ParamIndexTemp As Integer
        Dim NewParamIndex As Integer

        ' Rebuilds the other manager's type table for SetType, then appends a copy of each of this
        ' manager's sets, parameter by parameter, using code, name, value and units. Sets already
        ' in the other manager are not removed here, so the copies follow any that are there.
        OtherConstraintManager.InitializeConstraintTypes(SetType)
        ' The parameters are passed to AddConstraintParam by code and name, not by row index.
        For SetIndexTemp = 1 To NumConstraintSets
            With mvarConstraintSet(SetIndexTemp)
                ' i is the index of the new copy in the other manager.
                i = OtherConstraintManager.CreateConstraintSet(.SetName)
                For ParamIndexTemp = 1 To .NumConstraintParams
                    ' Me. is needed because the local variable ConstraintType hides the property
                    ' of the same name inside this method.
                    ConstraintType = Me.ConstraintType(.ConstraintIndex(ParamIndexTemp))
                    ParamName = ConstraintTypeName(.ConstraintIndex(ParamIndexTemp))
                    ParamValue = .ConstraintValue(ParamIndexTemp)
                    ParamUnits = .ConstraintUnits(ParamIndexTemp)
                    NewParamIndex = OtherConstraintManager.ConstraintSet(i).AddConstraintParam(ConstraintType, ParamName, ParamValue, ParamUnits)
                    ' Writes the local units and value back to this manager's parameter after
                    ' AddConstraintParam has been called with them.
                    .ConstraintUnits(ParamIndexTemp) = ParamUnits
                    .ConstraintValue(ParamIndexTemp) = ParamValue
                Next ParamIndexTemp
            End With
        Next SetIndexTemp
    End Sub

    ''' <summary>
    ''' Replaces all sets in this manager with copies of the other manager's sets. Row indexes from
    ''' the other sets are read against this manager's table, so both managers must have been
    ''' initialized with the same SetType.
    ''' </summary>
    Public Sub RestoreConstraintManager(ByRef OtherConstraintManager As CConstraintManager)
        'Copies in the constraintsets from another CNumConstraintManager
        Dim ConstraintType As Integer
        Dim ParamName As String
        Dim ParamValue As Single
        Dim ParamUnits As String
        Dim i As Integer
        Dim OtherSetIndex As Integer
        Dim OtherParamIndex As Integer
        Dim NewParamIndex As Integer

        ' Clearing first means the copied sets are numbered 1..N in the same order as in the other
        ' manager.
        ClearAllSets()
        For OtherSetIndex = 1 To OtherConstraintManager.NumConstraintSets
            With OtherConstraintManager.ConstraintSet(OtherSetIndex)
                i = CreateConstraintSet(.SetName)
                For OtherParamIndex = 1 To .NumConstraintParams
                    ' Me. is needed because a local variable named ConstraintType hides the
                    ' property; .ConstraintIndex belongs to the other manager's set.
                    ConstraintType = Me.ConstraintType(.ConstraintIndex(OtherParamIndex))
                    ParamName = ConstraintTypeName(.ConstraintIndex(OtherParamIndex))
                    ParamValue = .ConstraintValue(OtherParamIndex)
                    ParamUnits = .ConstraintUnits(OtherParamIndex)
                    NewParamIndex = mvarConstraintSet(i).AddConstraintParam(ConstraintType, ParamName, ParamValue, ParamUnits)
                    ' Writes the local units and value back into the other manager's parameter
                    ' after the copy.
                    .ConstraintUnits(OtherParamIndex) = ParamUnits
                    .ConstraintValue(OtherParamIndex) = ParamValue
                Next OtherParamIndex
            End With
        Next OtherSetIndex
    End Sub

    ''' <summary>
    ''' Counts pipes that list LocalConstraintName among their constraint names. It reads the global
    ''' PipeObj entries 1 to MaxPipeIndex.
    ''' </summary>
    Private Function NumPipesUsingConstraint(ByRef LocalConstraintName As String) As Integer
        Dim fluidix As Integer
        Dim i As Integer

        NumPipesUsingConstraint = 0
        For fluidix = 1 To MaxPipeIndex
            With PipeObj(fluidix)
                For i = 1 To .NumConstraints
                    ' Exit For stops at the first matching name, so a pipe counts once even if it
                    ' lists the name more than once.
                    If .ConstraintName(i) = LocalConstraintName Then
                        NumPipesUsingConstraint = NumPipesUsingConstraint + 1
                        Exit For
                    End If
                Next i
            End With
        Next fluidix
    End Function

    '-------------------------------------------------------------
    ' NAME:	FillDesignRequirementTreeView
    ' DESC: This sub fills the Design Requirement tree view with child and parent node
    ' INPUT: ConstraintType
    '-------------------------------------------------------------
    Public Sub FillDesignRequirementTreeView(ByRef LocalTreeView As System.Windows.Forms.TreeView, ByVal ConstraintSetType As constraintEnum, Optional ByVal UpdateOnlySetIndex As Integer = -1)
        'added LocalTreeView and UpdateOnlySetIndex and ConstraintSetType set as nested local varia)
        Dim sKEY_PIPE As String
        Dim sKEY_JCT As String
        Dim sKEY_PUMP As String
        Dim sKEY_CV As String
        Dim PipeKey As String
        Dim JctKey As String
        Dim PumpKey As String
        Dim CVKey As String

        Dim j As Integer ' Loop inxex for sets ' Rev 1123
        ' ConObj is created new on every call, so the Count test below is always true and the
        ' thirteen images are added each time.
        Dim ConObj As New ImageList ' Rev 1123 ****

        Dim nodCurrentNode As System.Windows.Forms.TreeNode
        Dim nodChildNode As System.Windows.Forms.TreeNode
        Dim sText As String
        Dim i As Integer
        Dim sCurrentKey As String
        Dim ParentKey As String
        Dim ListIndex As Integer
        Dim SetIndexLocal As Integer 'Local variable

        ' Images are added in drimagelistEnum order, so index 0 is the black triangle used for set
        ' nodes and index 2 is the red triangle used for parameter nodes.
        If ConObj.Images.Count = 0 Then ' Constraint icon added Rev 1123
            ConObj.Images.Add(My.Resources.DesignAlertBlack) 'DesignAlertBlack
            ConObj.Images.Add(My.Resources.DesignAlertRedMulti) 'DesignAlertRedMulti
            ConObj.Images.Add(My.Resources.DesignAlertRed) 'DesignAlertRed
            ConObj.Images.Add(My.Resources.Gears_Meshed_Gold) 'Gears_Meshed_Gold
            ConObj.Images.Add(My.Resources.OptSumry_LinkedPipes) 'OptSumry_LinkedPipes
            ConObj.Images.Add(My.Resources.OptSumry_Pipe) 'OptSumry_Pipe
            ConObj.Images.Add(My.Resources.COSTDB_JunctionType) 'COSTDB_JunctionType
            ConObj.Images.Add(My.Resources.OptSumry_Junction) 'OptSumry_Junction
            ConObj.Images.Add(My.Resources.ocPumps) 'OptSumry_Pump
            ConObj.Images.Add(My.Resources.ocValves) 'OptSumry_Valve
            ConObj.Images.Add(My.Resources.ocHEX) 'OptSumry_Heat
            ConObj.Images.Add(My.Resources.ocTankOutput) 'OptSumry_Tank
            ConObj.Images.Add(My.Resources.ocForces16) 'OptSumry_Force
        End If

        ' Node keys are a per-kind prefix plus "C" and the set number. For example, control-valve
        ' set 3 is keyed "AC1C3", and its parameter nodes use that key plus "-p" and a number.
        sKEY_PIPE = "AP1"
        sKEY_JCT = "AJ1"
        sKEY_PUMP = "AM1"
        sKEY_CV = "AC1"
        PumpKey = sKEY_PUMP & "C"
        CVKey = sKEY_CV & "C"
        JctKey = sKEY_JCT & "C"
        PipeKey = sKEY_PIPE & "C"

        ' The tree is hidden while nodes are cleared and added.
        LocalTreeView.Visible = False ' added Rev 925

        ' A negative UpdateOnlySetIndex, the default, rebuilds the whole tree. A set index
        ' refreshes only that set's child nodes under its existing node.
        If UpdateOnlySetIndex < 0 Then ' Only clear the tree if all sets are being updated.
            LocalTreeView.Nodes.Clear() 'added Rev 925

            ' The image list is attached only on a full rebuild; a single-set refresh relies on
            ' the list already attached.
            LocalTreeView.ImageList = ConObj ' added to take constraint ICON 8/6/13 Rev 1123

            'for setting up the loops
            j = 1 ' changed from SetIndexLocal to j as it was not local varible Rev 1123
            ' The range 1..NumConstraintSets comes from this instance, while the sets themselves
            ' are read from the global manager chosen by ConstraintSetType.
            SetIndexLocal = NumConstraintSets 'Update all the Constraint Sets
        Else
            'For setting up the loops
            j = UpdateOnlySetIndex
            ' Start and end are both the requested index, so the loop below runs exactly once.
            SetIndexLocal = UpdateOnlySetIndex
        End If

        ' ConstraintSet and the Specific values have no Case. On a full rebuild, that leaves the
        ' tree cleared and empty.
        Select Case ConstraintSetType

            ' Reads sets from the global PipeConstraints manager. Each set becomes a root node,
            ' and each of its parameters becomes a child node.
            Case constraintEnum.constraintPipes
                With PipeConstraints
                    For i = j To SetIndexLocal
                        'Each set has its own key, setting up an index to mark the first node for each set in the tree view

                        sText = PumpKey & i.ToString
                        If UpdateOnlySetIndex < 0 Then 'All entire sets are to be updated
                            ' An empty parent key and Nothing as parent add the set as a top-level
                            ' node labeled with the set name, using image 0.
                            nodCurrentNode = AddNodeToTreeView(LocalTreeView, "", sText, .ConstraintSet(i).SetName, 0, Nothing)
                        Else
                            ' On a single-set refresh, the set's existing node is looked up by key
                            ' and its children are cleared, so refilling does not duplicate
                            ' parameter nodes.
                            nodCurrentNode = FindTreeNodeByNameKey(LocalTreeView, sText)
                            nodCurrentNode.Nodes.Clear()
                        End If

                        ' ListIndex is 1 when sCurrentKey is built, before the loop, so every
                        ' parameter node of the set is added with the key ParentKey & "-p1".
                        ListIndex = 1

                        ParentKey = sText
                        sCurrentKey = ParentKey & "-p" & ListIndex.ToString

                        For ListIndex = 1 To .ConstraintSet(i).NumConstraintParams
                            ' Each child shows "<row name> = <value> <units>". The set's default
                            ' member gives the row index passed to ConstraintTypeName, for example
                            ' row 41 shows as "Velocity Maximum = " followed by the value and
                            ' units.
                            sText = .ConstraintTypeName(.ConstraintSet(i)(ListIndex)) & " = " & _
                                    ToSTR(.ConstraintSet(i).ConstraintValue(ListIndex)) & " " & .ConstraintSet(i).ConstraintUnits(ListIndex)

                            ' Adds the parameter under the set node with image 2.
                            nodChildNode = AddNodeToTreeView(LocalTreeView, ParentKey, sCurrentKey, sText, 2, nodCurrentNode)
                        Next ListIndex
                    Next i

                End With 'for inner with, inside the case pipes

            ' Same build as the pipe case, reading from the global PumpConstraints manager, with
            ' keys starting with PumpKey.
            Case constraintEnum.constraintPumps
                With PumpConstraints
                    For i = j To SetIndexLocal ' j = 1

                        'Each set has its own key, setting up an index to mark the first node for each set in the tree view
                        sText = PumpKey & i.ToString
                        If UpdateOnlySetIndex < 0 Then
                            ' Full rebuild: adds the pump set as a top-level node with image 0.
                            nodCurrentNode = AddNodeToTreeView(LocalTreeView, "", sText, .ConstraintSet(i).SetName, 0, Nothing)
                        Else
                            ' Single-set refresh: finds the pump set's node by key and clears its
                            ' children before refilling.
                            nodCurrentNode = FindTreeNodeByNameKey(LocalTreeView, sText)
                            nodCurrentNode.Nodes.Clear()
                        End If

                        ListIndex = 1
                        'Root node for each constraint set under the particular design requirement
                        ParentKey = sText
                        sCurrentKey = ParentKey & "-p" & ListIndex.ToString

                        'Populate the child nodes
                        For ListIndex = 1 To .ConstraintSet(i).NumConstraintParams
                            sText = .ConstraintTypeName(.ConstraintSet(i)(ListIndex)) & " = " & _
                                    ToSTR(.ConstraintSet(i).ConstraintValue(ListIndex)) & " " & .ConstraintSet(i).ConstraintUnits(ListIndex)

                            nodChildNode = AddNodeToTreeView(LocalTreeView, ParentKey, sCurrentKey, sText, 2, nodCurrentNode)
                        Next ListIndex
                    Next i
                End With 'for inner with, inside the case pumps

            ' Same build, reading from the global CVConstraints manager, with keys built from
            ' CVKey, for example "AC1C2" for set 2.
            Case constraintEnum.constraintCVs
                With CVConstraints
                    For i = j To SetIndexLocal ' j = 1

                        'Each set has its own key, setting up an index to mark the first node for each set in the tree view
                        sText = CVKey & i.ToString
                        If UpdateOnlySetIndex < 0 Then
                            nodCurrentNode = AddNodeToTreeView(LocalTreeView, "", sText, .ConstraintSet(i).SetName, 0, Nothing)
                        Else
                            nodCurrentNode = FindTreeNodeByNameKey(LocalTreeView, sText)
                            nodCurrentNode.Nodes.Clear()
                        End If

                        ListIndex = 1

                        ParentKey = sText
                        sCurrentKey = ParentKey & "-p" & ListIndex.ToString

                        For ListIndex = 1 To .ConstraintSet(i).NumConstraintParams
                            sText = .ConstraintTypeName(.ConstraintSet(i)(ListIndex)) & " = " & _
                                    ToSTR(.ConstraintSet(i).ConstraintValue(ListIndex)) & " " & .ConstraintSet(i).ConstraintUnits(ListIndex)

                            nodChildNode = AddNodeToTreeView(LocalTreeView, ParentKey, sCurrentKey, sText, 2, nodCurrentNode)
                        Next ListIndex
                    Next i
                End With 'for inner with, inside the case cvs

            ' Same build, reading from the global JctConstraints manager, with keys built from
            ' JctKey, for example "AJ1C1" for set 1.
            Case constraintEnum.constraintJcts
                With JctConstraints
                    For i = j To SetIndexLocal ' j = 1

                        'Each set has its own key, setting up an index to mark the first node for each set in the tree view
                        sText = JctKey & i.ToString
                        If UpdateOnlySetIndex < 0 Then
                            nodCurrentNode = AddNodeToTreeView(LocalTreeView, "", sText, .ConstraintSet(i).SetName, 0, Nothing)
                        Else
                            nodCurrentNode = FindTreeNodeByNameKey(LocalTreeView, sText)
                            nodCurrentNode.Nodes.Clear()
                        End If

                        ListIndex = 1

                        ParentKey = sText
                        sCurrentKey = ParentKey & "-p" & ListIndex.ToString

                        For ListIndex = 1 To .ConstraintSet(i).NumConstraintParams
                            sText = .ConstraintTypeName(.ConstraintSet(i)(ListIndex)) & " = " & _
                                    ToSTR(.ConstraintSet(i).ConstraintValue(ListIndex)) & " " & .ConstraintSet(i).ConstraintUnits(ListIndex)

                            nodChildNode = AddNodeToTreeView(LocalTreeView, ParentKey, sCurrentKey, sText, 2, nodCurrentNode)
                        Next ListIndex
                    Next i
                End With 'for inner with, inside the case jcts

        End Select
    End Sub

End Class
