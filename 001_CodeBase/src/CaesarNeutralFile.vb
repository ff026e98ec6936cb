Option Strict Off
Option Explicit On

''' <summary>
''' A CAESAR II neutral file as the pipe layout import (TransferPipeLayout_Form.ReadCNFFile) and
''' its properties window use it: the piping elements with their node numbers, deltas, diameter
''' and wall, the lists the elements point into by 1-based index (bends, rigids, reducers,
''' flanges, loads, ...), the intersections, the node coordinates and the unit labels.
''' The record layout of the neutral file is not known to this program, so the file is opened
''' and then reported as unreadable: the import shows that message and reads nothing.
''' </summary>
Friend Class CaesarNeutralFile

    Friend Class CNFElement
        Friend FromNode As Integer
        Friend ToNode As Integer
        Friend DeltaX As Single
        Friend DeltaY As Single
        Friend DeltaZ As Single
        Friend Diameter As Single
        Friend WallThickness As Single
        ' 1-based indexes into the lists of the file; 0 means none.
        Friend BendIndex As Integer
        Friend RigidIndex As Integer
        Friend ReducerIndex As Integer
        Friend FlangeIndex As Integer
        Friend ExpansionJointIndex As Integer
        Friend DisplacementIndex As Integer
        Friend ForceIndex As Integer
        Friend UniformLoadIndex As Integer
        Friend WindLoadIndex As Integer
        Friend ElementOffsetIndex As Integer
        Friend AllowableStressIndex As Integer
        Friend NodeNameIndex As Integer
    End Class

    Friend Class CNFBend
    End Class
    Friend Class CNFRigid
    End Class
    Friend Class CNFExpansionJoint
    End Class
    Friend Class CNFRestraint
    End Class
    Friend Class CNFDisplacement
    End Class
    ' The properties window lists the force/moment entries as "ForceMovement".
    Friend Class CNFForceMovement
    End Class
    Friend Class CNFUniformLoad
    End Class
    Friend Class CNFWindLoad
    End Class
    Friend Class CNFElementOffset
    End Class
    Friend Class CNFAllowableStress
    End Class
    Friend Class CNFReducer
    End Class
    Friend Class CNFFlange
    End Class
    Friend Class CNFEquipmentLimit
    End Class
    Friend Class CNFNodeName
    End Class

    Friend Class CNFIntersection
        Friend Node As String = ""
    End Class

    Friend Class CNFCoord
        Friend X As Single
        Friend Y As Single
        Friend Z As Single
    End Class

    Friend Class CNFUnitData
        Friend LengthLabel As String = ""
        Friend DiameterLabel As String = ""
    End Class

    Friend Elements As New List(Of CNFElement)
    Friend Bends As New List(Of CNFBend)
    Friend Rigids As New List(Of CNFRigid)
    Friend ExpansionJoints As New List(Of CNFExpansionJoint)
    Friend Restraints As New List(Of CNFRestraint)
    Friend Displacements As New List(Of CNFDisplacement)
    Friend ForceMoments As New List(Of CNFForceMovement)
    Friend UniformLoads As New List(Of CNFUniformLoad)
    Friend WindLoads As New List(Of CNFWindLoad)
    Friend ElementOffsets As New List(Of CNFElementOffset)
    Friend AllowableStresses As New List(Of CNFAllowableStress)
    Friend Intersections As New List(Of CNFIntersection)
    Friend Reducers As New List(Of CNFReducer)
    Friend Flanges As New List(Of CNFFlange)
    Friend EquipmentLimits As New List(Of CNFEquipmentLimit)
    Friend NodeNames As New List(Of CNFNodeName)
    ' Node coordinates by node number.
    Friend Coords As New Dictionary(Of Integer, CNFCoord)
    Friend UnitData As New CNFUnitData

    Friend ReadOnly Property NumElements As Integer
        Get
            Return Elements.Count
        End Get
    End Property
    Friend ReadOnly Property NumBends As Integer
        Get
            Return Bends.Count
        End Get
    End Property
    Friend ReadOnly Property NumRigids As Integer
        Get
            Return Rigids.Count
        End Get
    End Property
    Friend ReadOnly Property NumExpansionJoints As Integer
        Get
            Return ExpansionJoints.Count
        End Get
    End Property
    Friend ReadOnly Property NumRestraints As Integer
        Get
            Return Restraints.Count
        End Get
    End Property
    Friend ReadOnly Property NumDisplacements As Integer
        Get
            Return Displacements.Count
        End Get
    End Property
    Friend ReadOnly Property NumForceMoments As Integer
        Get
            Return ForceMoments.Count
        End Get
    End Property
    Friend ReadOnly Property NumUniformLoads As Integer
        Get
            Return UniformLoads.Count
        End Get
    End Property
    Friend ReadOnly Property NumWindLoads As Integer
        Get
            Return WindLoads.Count
        End Get
    End Property
    Friend ReadOnly Property NumElementOffsets As Integer
        Get
            Return ElementOffsets.Count
        End Get
    End Property
    Friend ReadOnly Property NumAllowableStresses As Integer
        Get
            Return AllowableStresses.Count
        End Get
    End Property
    Friend ReadOnly Property NumIntersections As Integer
        Get
            Return Intersections.Count
        End Get
    End Property
    Friend ReadOnly Property NumReducers As Integer
        Get
            Return Reducers.Count
        End Get
    End Property
    Friend ReadOnly Property NumFlanges As Integer
        Get
            Return Flanges.Count
        End Get
    End Property
    Friend ReadOnly Property NumEquipmentLimits As Integer
        Get
            Return EquipmentLimits.Count
        End Get
    End Property

    ''' <summary>
    ''' Opens the file (a missing or locked file gives the system's message). Its records cannot be
    ''' read, as their layout is not known here, so the file is then reported as unreadable.
    ''' </summary>
    Friend Sub New(ByVal FileName As String)
        Dim Text As String = System.IO.File.ReadAllText(FileName)
        Throw New System.IO.InvalidDataException("The CAESAR II neutral file " & FileName & " cannot be read: " & AFTAppName & " does not know the layout of its records.")
    End Sub

End Class
