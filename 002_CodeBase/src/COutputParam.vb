' Holds the settings for one output parameter and builds its column header text. Most members are
' plain stored values: ID, flags, control names, units, grid column and display order. The header
' properties all start from the one stored header text, set through HeaderText. Each one then adds
' a units line in parentheses only when UsesUnits is true and Units passes its checks. The forms
' differ in layout: units on a new line, units on the same line, no units, a blank first line, or
' the header split over two lines.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' The ComClass attribute takes the three GUID constants declared below, so editing them changes
''' the COM identity that clients bind to.
''' </summary>
<ComClass(COutputParam.ClassId, COutputParam.InterfaceId, COutputParam.EventsId)> Public Class COutputParam

    ' COutputParam
    ' 21 Feb 2007

    Public Const InterfaceId As String = "A7454C88-023B-4B43-8F1E-D4A0CCFA2400"
    Public Const EventsId As String = "A4461F04-C81D-409F-A64D-720E67ACDD5C"
    Public Const ClassId As String = "4BC6885C-0651-44BF-83B1-6638FB62DFDC"

    ''' <summary>
    ''' Output parameter IDs. Each is the GlobalMod.propertyEnum value of the same property, so
    ''' PropOutputParams can be indexed by either; 24 and 25, unused there, are the two VR entries.
    ''' </summary>
    Public Enum OutputParams
        PRESSURE = 1
        TEMPERATURE = 2
        ENTHALPY = 3
        DENSITY = 4
        SPECIFIC_VOLUME = 5
        ENTROPY = 6
        INTERNAL_ENERGY = 7
        QUALITY = 8
        SATURATED_LIQ = 9
        SATURATED_VAP = 10
        PHASE = 11
        THERMAL_CONDUCTIVITY = 12
        VISCOSITY = 13
        HEAT_CAPACITY = 14
        SPECIFIC_HEAT_CV = 15
        SPEED_OF_SOUND = 16
        ISENTROPIC_EXP_COEF = 17
        PRANDTL_NUMBER = 18
        COMPRESSIBILITY_FACTOR = 19
        KINEMATIC_VISCOSITY = 20
        BULK_MODULUS_ELASTICITY = 21
        SATURATION_TEMP = 22
        SATURATION_PRESSURE = 23
        VR_FILENAME = 24
        VR_TREENAME = 25
        TEMPSUPER = 26
        SURFACE_TENSION = 27
        VOLUME_EXPANSIVITY = 28
        MOLECULAR_WEIGHT = 29
        CRITICAL_PRESSURE = 30
        CRITICAL_TEMP = 31
    End Enum

    Public Enum ObjectTypes
        OBJTYPE_SINGLEPHASE = 1
    End Enum

    ''' <summary>
    ''' All fields are set only through their matching properties; nothing in the class checks or
    ''' limits their values.
    ''' </summary>
    Private mID As Integer
    Private mObjType As Integer
    Private mAppDefault As Integer
    Private mCanBeSorted As Boolean
    Private mInputType As Boolean
    Private mTextOnlyOutput As Boolean
    Private mOutputGroup As Long
    Private mOutputCtrlName As String
    Private mVRText As String
    Private mDescription As String
    Private mOutputCtrlNameEnglish, mHeaderTextENGLISH, mVRTextENGLISH As String
    Private mUsesUnits As Boolean, mUnits As String
    Private mUnitType As Integer
    Private mTempUnits As String

    Private mGridColumn As Integer
    Private mDisplayOrder As Integer
    Private mTempDisplayOrder As Integer

    ''' <summary>
    ''' Raw header text without units. The HeaderText setter writes it, and every header getter
    ''' reads it.
    ''' </summary>
    Private mvarHeaderText As String

    Public Property ID() As Integer
        Get
            ID = mID
        End Get
        Set(ByVal Value As Integer)
            mID = Value
        End Set
    End Property


    Public Property ObjType() As Integer
        Get
            ObjType = mObjType
        End Get
        Set(ByVal Value As Integer)
            mObjType = Value
        End Set
    End Property


    Public Property AppDefault() As Integer
        Get
            AppDefault = mAppDefault
        End Get
        Set(ByVal Value As Integer)
            mAppDefault = Value
        End Set
    End Property


    Public Property CanBeSorted() As Boolean
        Get
            CanBeSorted = mCanBeSorted
        End Get
        Set(ByVal Value As Boolean)
            mCanBeSorted = Value
        End Set
    End Property


    Public Property InputType() As Boolean
        Get
            InputType = mInputType
        End Get
        Set(ByVal Value As Boolean)
            mInputType = Value
        End Set
    End Property


    Public Property TextOnlyOutput() As Boolean
        Get
            TextOnlyOutput = mTextOnlyOutput
        End Get
        Set(ByVal Value As Boolean)
            mTextOnlyOutput = Value
        End Set
    End Property

    Public Property OutputGroup() As Long
        Get
            OutputGroup = mOutputGroup
        End Get
        Set(ByVal Value As Long)
            mOutputGroup = Value
        End Set
    End Property

    Public Property OutputCtrlName() As String
        Get
            OutputCtrlName = mOutputCtrlName
        End Get
        Set(ByVal value As String)
            mOutputCtrlName = value
        End Set
    End Property

    Public Property VRText() As String
        Get
            VRText = mVRText
        End Get
        Set(ByVal Value As String)
            mVRText = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Description = mDescription
        End Get
        Set(ByVal Value As String)
            mDescription = Value
        End Set
    End Property

    Public Property OutputCtrlNameENGLISH() As String
        Get
            OutputCtrlNameENGLISH = mOutputCtrlNameEnglish
        End Get
        Set(ByVal Value As String)
            mOutputCtrlNameEnglish = Value
        End Set
    End Property

    Public Property HeaderTextENGLISH() As String
        Get
            HeaderTextENGLISH = mHeaderTextENGLISH
        End Get
        Set(ByVal Value As String)
            mHeaderTextENGLISH = Value
        End Set
    End Property

    Public Property VRTextENGLISH() As String
        Get
            VRTextENGLISH = mVRTextENGLISH
        End Get
        Set(ByVal Value As String)
            mVRTextENGLISH = Value
        End Set
    End Property

    Public Property UsesUnits() As Boolean
        Get
            UsesUnits = mUsesUnits
        End Get
        Set(ByVal Value As Boolean)
            mUsesUnits = Value
        End Set
    End Property

    Public Property Units() As String
        Get
            Units = mUnits
        End Get
        Set(ByVal Value As String)
            mUnits = Value
        End Set
    End Property

    Public Property UnitType() As Integer
        Get
            UnitType = mUnitType
        End Get
        Set(ByVal Value As Integer)
            mUnitType = Value
        End Set
    End Property

    Public Property TempUnits() As String
        Get
            TempUnits = mTempUnits
        End Get
        Set(ByVal Value As String)
            mTempUnits = Value
        End Set
    End Property

    Public Property GridColumn() As Integer
        Get
            GridColumn = mGridColumn
        End Get
        Set(ByVal Value As Integer)
            mGridColumn = Value
        End Set
    End Property

    Public Property DisplayOrder() As Integer
        Get
            DisplayOrder = mDisplayOrder
        End Get
        Set(ByVal Value As Integer)
            mDisplayOrder = Value
        End Set
    End Property


    Public Property TempDisplayOrder() As Integer
        Get
            TempDisplayOrder = mTempDisplayOrder
        End Get
        Set(ByVal Value As Integer)
            mTempDisplayOrder = Value
        End Set
    End Property

    ' gets appropriate header text (1, 2, or 3 lines)
    Public Property HeaderText() As String
        Get
            ' When EXE_Mode is true, a runtime error skips the failing line. The property then
            ' returns whatever was assigned before the error, possibly nothing. Otherwise the
            ' error reaches the caller.
            If EXE_Mode Then On Error Resume Next

            ' Because the getter appends units, reading HeaderText back can differ from the value
            ' just set. For example, with "Pressure" set, UsesUnits true and Units "bar", it
            ' returns "Pressure", a line break, then "(bar)". VB's And evaluates both operands
            ' here.
            If UsesUnits And Units <> EMPTY_VALUE Then
                HeaderText = mvarHeaderText & vbCrLf & "(" & Units & ")"
            Else
                HeaderText = mvarHeaderText
            End If
        End Get
        Set(ByVal Value As String)
            mvarHeaderText = Value
        End Set
    End Property

    ' gets header text along with units on one line
    Public ReadOnly Property HeaderText1Line() As String
        Get

            If EXE_Mode Then On Error Resume Next

            If UsesUnits And Units <> EMPTY_VALUE Then
                ' With the same inputs this gives "Pressure  (bar)" on one line, with two spaces
                ' before the parenthesis.
                HeaderText1Line = mvarHeaderText & "  " & "(" & Units & ")"
            Else
                HeaderText1Line = mvarHeaderText
            End If
        End Get

    End Property

    ' gets header text with no units
    Public ReadOnly Property HeaderNoUnits() As String
        Get

            ' Returns exactly the last value passed to the HeaderText setter, without any units
            ' decoration.
            HeaderNoUnits = mvarHeaderText
        End Get

    End Property

    ' gets header with units on third line
    Public ReadOnly Property HeaderText2LineFeeds() As String
        Get

            If EXE_Mode Then On Error Resume Next

            ' Unlike HeaderText, this also requires Units to have a non-zero length. An empty
            ' Units string therefore never produces a "()" line here.
            If UsesUnits And VB.Len(Units) > 0 And Units <> EMPTY_VALUE Then
                ' The leading line break leaves the first line blank, so the header sits on line
                ' two and the units on line three. This keeps it aligned with three-line headers
                ' in the same row.
                HeaderText2LineFeeds = vbCrLf & mvarHeaderText & vbCrLf & "(" & Units & ")"
            Else
                HeaderText2LineFeeds = vbCrLf & mvarHeaderText
            End If
        End Get

    End Property

    ' outputs 3 lines of header text
    Public ReadOnly Property HeaderText3Lines() As String
        Get


            Dim Text1 As String = ""
            Dim Text2 As String = ""

            If EXE_Mode Then On Error Resume Next

            ' Text1 and Text2 are passed in to be filled with the two halves of the header. Both
            ' start empty so the length test below has a defined value to check.
            CommonStrings.SplitTextInTwo(mvarHeaderText, Text1, Text2)

            ' When there is no second half, the whole header moves to the second slot and the
            ' first line becomes blank. For example, "Phase" gives "", "Phase" rather than
            ' "Phase", "". This keeps one-line headers next to the units line.
            If VB.Len(Text2) = 0 Then
                Text2 = Text1
                Text1 = ""
            End If

            If (Units <> EMPTY_VALUE) And (VB.Len(Units) > 0) And (UsesUnits) Then
                ' An example with a header split into "Specific" and "Heat" and units "kJ/kg K":
                ' the result is "Specific", "Heat" and "(kJ/kg K)" on three lines. Without units
                ' it drops to two lines.
                HeaderText3Lines = Text1 & vbCrLf & Text2 & vbCrLf & "(" & Units & ")"
            Else
                HeaderText3Lines = Text1 & vbCrLf & Text2
            End If
        End Get

    End Property

    ''' <summary>
    ''' No fields are given values here. String fields start as Nothing, and numeric and Boolean
    ''' fields start at zero and False, until callers set them.
    ''' </summary>
    Sub New()
        MyBase.New()

    End Sub
End Class
