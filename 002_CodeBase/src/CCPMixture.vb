''' <summary>
''' A COM-visible record for one mixture component: it holds a fluid name, an alias, an integer
''' identifier and a fraction in private fields, each exposed through a plain read/write property
''' that stores any value unchecked.
''' </summary>
<ComClass("4BC6885C-0651-44BF-83B1-6638FB62DFDC", "A7454C88-023B-4B43-8F1E-D4A0CCFA2400", "A4461F04-C81D-409F-A64D-720E67ACDD5C")>
Public Class CCPMixture

    Public Const InterfaceId As String = "e57fc853-176d-4a1b-8fe5-e21d135969dc"
    Public Const EventsId As String = "e7ee2dc8-7955-407c-bfdf-fb30b01654c4"
    Public Const ClassId As String = "e293be2c-30f7-4e45-ae71-676531f74a0f"

    ''' <summary>
    ''' Basis of the mixture fractions; the values are DB_FLUID_FRACTION_MASS and _MOLE.
    ''' </summary>
    Public Enum CPMixtureBasisEnum
        ''' <summary>
        ''' The basis values are fixed at 1 and 2 for COM callers; no member of this class stores a
        ''' basis, so the caller tracks which one MixtureFraction uses.
        ''' </summary>
        CPMixtureBasisMass = 1
        CPMixtureBasisMole = 2
    End Enum

    'Properties:
    Private mFluidName As String
    Private mFluidNameAlias As String
    Private mFluidIR As Integer
    Private mMixtureFraction As Single

    Public Property FluidName() As String
        Get
            FluidName = mFluidName
        End Get
        Set(ByVal Value As String)
            mFluidName = Value
        End Set
    End Property

    Public Property FluidNameAlias() As String
        Get
            FluidNameAlias = mFluidNameAlias
        End Get
        Set(ByVal Value As String)
            mFluidNameAlias = Value
        End Set
    End Property

    Public Property FluidIR() As Integer
        Get
            FluidIR = mFluidIR
        End Get
        Set(ByVal Value As Integer)
            mFluidIR = Value
        End Set
    End Property

    ''' <summary>
    ''' Single keeps about seven significant digits, so setting 0.1234567891 reads back near
    ''' 0.1234568.
    ''' </summary>
    Public Property MixtureFraction() As Single
        Get
            MixtureFraction = mMixtureFraction
        End Get
        Set(ByVal Value As Single)
            mMixtureFraction = Value
        End Set
    End Property
End Class
