Option Strict Off
Option Explicit On
Friend Class CPipeWallHT
	
	' *******************************************************************************************
	'  CLASS:   CPipeWallHT
	' PURPOSE: this class contains the temperature profile in a pipe and allows transer
	'   of data between the storage array and variables that want their own copies.
	'***********************************************************************************
	
	
	'   mvarNumSections is the length of the array
	Private mvarNumSections As Integer
	
	'   mvarTempProfile is the actual temperature data knots x segments node convention
	Private mvarTempProfile(,) As Double
	
	'   mvarPropertyPointer is the list of pointers over cross section
	Private mvarPropertyPointer() As Integer
	
	'   mvarMaxRadialNodes is the maximum radial node allowed, inside is zero
	Private mvarMaxRadialNodes As Integer
	
	'   this is used in calc temp profile for dynamic engine and for output table
	Dim TempProfileSave() As Double
	
	'*****************************************************************
	'METHOD: ArchiveOutput
	'
	' PURPOSE:
	' this function generates a string of all the members and
	'  their values to archive the model.
	'****************************************************************
    Public Function ArchiveOutput() As String
        If EXE_Mode Then On Error Resume Next


        Dim I As Integer
        Dim J As Integer
        Dim LocalString As String

        LocalString = ToSTR(mvarNumSections)
        If mvarNumSections > 0 Then
            LocalString = LocalString & "," & _
              ToSTR(mvarMaxRadialNodes)

            For J = 0 To mvarNumSections
                For I = 0 To mvarMaxRadialNodes
                    LocalString = LocalString & "," & CDecimalWrite(ToSTR(mvarTempProfile(I, J)))
                Next I
            Next J

        End If
        ArchiveOutput = LocalString
    End Function
	
	'*******************************************************************************
	'PROPERTY: TempProfile(RadialNode, AxialNode)
	'
	' PURPOSE: return radial node RadialNode of axial node AxialNode
	'*******************************************************************************
    Default Public Property TempProfile(ByVal RadialNode As Integer, ByVal AxialNode As Integer) As Double
        Get
            If RadialNode < 0 Or RadialNode > mvarMaxRadialNodes Then Exit Property
            If AxialNode < 0 Or AxialNode > mvarNumSections Then Exit Property
            TempProfile = mvarTempProfile(RadialNode, AxialNode)
        End Get
        Set(ByVal Value As Double)
            If RadialNode < 0 Or RadialNode > mvarMaxRadialNodes Then Exit Property
            If AxialNode < 0 Or AxialNode > mvarNumSections Then Exit Property
            mvarTempProfile(RadialNode, AxialNode) = Value
        End Set
    End Property
	
	'***************************************************************************
	'PROPERTY: NumSections
	'
	' PURPOSE: retrun number of axial sections
	'****************************************************************************
    Public ReadOnly Property NumSections() As Integer
        Get
            NumSections = mvarNumSections
        End Get
    End Property
	
	'***************************************************************************
	'PROPERTY: PropertyPointer(RadialNode)
	'
	' PURPOSE: the property pointer use to assign these temps to nodes, not
	'   always segments
	'****************************************************************************
    Public Property PropertyPointer(ByVal RadialNode As Integer) As Integer
        Get
            If RadialNode < 0 Or RadialNode > mvarMaxRadialNodes Then Exit Property
            PropertyPointer = mvarPropertyPointer(RadialNode)
        End Get
        Set(ByVal Value As Integer)
            If RadialNode < 0 Or RadialNode > mvarMaxRadialNodes Then Exit Property
            mvarPropertyPointer(RadialNode) = Value
        End Set
    End Property
	
	'***************************************************************************
	'SUB: UnarchiveOutput
	'
	' PURPOSE: this sub reads in a string of in and
	'   puts the data back into the variables
	'****************************************************************************
	Public Sub UnarchiveOutput(ByRef ArchiveString As String, ByRef IPos As Integer)
        If EXE_Mode Then On Error Resume Next


        Dim Errored As Integer
        Dim AxialNode As Integer
        Dim RadialNode As Integer

        'this stores a count of the elements in the temp data array
        '   to determine if versioning was used in the file.
        Dim VersionCount As Integer

        Dim TempValueD As Double
        Dim NumSectionsToDo As Integer
        GetLongData(ArchiveString, IPos, sepTypeEnum.sepComma, NumSectionsToDo, Errored)

        'no sections is okay, but we quit if we have data and there some
        '  other problem.
        If NumSectionsToDo = 0 Then
            Exit Sub
        ElseIf Errored <> 0 Then
            Exit Sub
        End If

        'reconstruct whatever array we got when archiving
        CreateSections(NumSectionsToDo)

        'number of sections should equal that just read in.
        If NumSectionsToDo <> mvarNumSections Then
            Exit Sub
        End If

        'assign the data polling the into an array
        GetIntegerData(ArchiveString, IPos, sepTypeEnum.sepComma, VersionCount, Errored)

        'complicated because knots times segments
        For AxialNode = 0 To mvarNumSections
            For RadialNode = 0 To mvarMaxRadialNodes
                GetDoubleData(ArchiveString, IPos, sepTypeEnum.sepComma, TempValueD, Errored)
                If Errored <> 0 Then Exit Sub
                mvarTempProfile(RadialNode, AxialNode) = TempValueD
            Next RadialNode
        Next AxialNode

    End Sub
	
	'****************************************************************************
	'*****************************************************************************
	'SUB: CreateSections
	'
	' PURPOSE:
	'  this routine allows for a general way to update the number of sections in
	'   resident data array, destroys the old and creates the new.
	'*****************************************************************************
	Public Sub CreateSections(ByRef NumSectionsToCreate As Integer, Optional ByRef KeepOldData As Boolean = False)
        If EXE_Mode Then On Error Resume Next


        If NumSectionsToCreate < 1 Then
            Erase mvarTempProfile
            Erase mvarPropertyPointer
            mvarNumSections = 0
        Else
            mvarNumSections = NumSectionsToCreate
            If KeepOldData = True Then
                ReDim Preserve mvarTempProfile(mvarMaxRadialNodes, mvarNumSections)
                ReDim Preserve mvarPropertyPointer(mvarMaxRadialNodes)
            Else
                ReDim mvarTempProfile(mvarMaxRadialNodes, mvarNumSections)
                ReDim mvarPropertyPointer(mvarMaxRadialNodes)
            End If

        End If
    End Sub
	
	'*****************************************************************************
	'*****************************************************************************
	'SUB: Class_Initialize
	'
	' PURPOSE: default values at class init
	'*****************************************************************************
    Private Sub Class_Initialize_Renamed()
        ' Radial nodes run from 0 (inside) to 6, giving 7 nodes per axial position.
        mvarMaxRadialNodes = 6
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
	
	'*****************************************************************************
	'*****************************************************************************
	'SUB: Class_Terminate
	'
	' PURPOSE: to destroy all dynamic arrays as the class object goes out of scope
	'*****************************************************************************
    Private Sub Class_Terminate_Renamed()
        CreateSections(0)
    End Sub
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
	
End Class
