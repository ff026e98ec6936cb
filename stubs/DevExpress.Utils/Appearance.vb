' Stand-in for DevExpress.Utils appearance objects (AppearanceObject, options, text options, enums).
Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum VertAlignment
        [Default]
        Top
        Center
        Bottom
    End Enum

    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum

    Public Enum Trimming
        [Default]
        None
        Character
        Word
        EllipsisCharacter
        EllipsisWord
        EllipsisPath
    End Enum

    Public Enum FormatType
        None
        Numeric
        DateTime
        Custom
    End Enum

    Public Enum GroupElementLocation
        [Default]
        BeforeText
        AfterText
    End Enum

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseTextOptions As Boolean
        Public Property UseImage As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
        Public Property VAlignment As VertAlignment
        Public Property WordWrap As WordWrap
        Public Property Trimming As Trimming

        ''' <summary>The string format these options give (for plain painting).</summary>
        Friend Function GetStringFormat() As StringFormat
            Dim sf As New StringFormat()
            Select Case HAlignment
                Case HorzAlignment.Center : sf.Alignment = StringAlignment.Center
                Case HorzAlignment.Far : sf.Alignment = StringAlignment.Far
                Case Else : sf.Alignment = StringAlignment.Near
            End Select
            Select Case VAlignment
                Case VertAlignment.Top : sf.LineAlignment = StringAlignment.Near
                Case VertAlignment.Bottom : sf.LineAlignment = StringAlignment.Far
                Case Else : sf.LineAlignment = StringAlignment.Center
            End Select
            If WordWrap = WordWrap.NoWrap Then sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoWrap
            ' Only EllipsisCharacter is mapped, and the other Trimming values keep StringFormat's
            ' default character trimming, while DevExpress honours each Trimming mode.
            If Trimming = Trimming.EllipsisCharacter Then sf.Trimming = StringTrimming.EllipsisCharacter
            Return sf
        End Function
    End Class

    Public Class AppearanceObject
        Private Shared mDefaultFont As Font = SystemFonts.DefaultFont
        Private mFont As Font

        Public Shared Property DefaultFont As Font
            Get
                Return mDefaultFont
            End Get
            Set(value As Font)
                mDefaultFont = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning BackColor, BackColor2, ForeColor, BorderColor, Font or Image in this stub
        ''' leaves the matching Options flag unchanged, unlike DevExpress, where the assignment also
        ''' sets that Use flag to True; code that relies on this must set the flag itself here.
        ''' </summary>
        Public Property BackColor As Color = Color.Empty
        Public Property BackColor2 As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property GradientMode As Drawing2D.LinearGradientMode
        Public Property FontStyleDelta As FontStyle
        Public Property Image As Image
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions

        Public Property Font As Font
            Get
                If mFont Is Nothing Then Return mDefaultFont
                Return mFont
            End Get
            Set(value As Font)
                mFont = value
            End Set
        End Property

        Public Sub Assign(source As AppearanceObject)
            If source Is Nothing Then Return
            BackColor = source.BackColor
            BackColor2 = source.BackColor2
            ForeColor = source.ForeColor
            BorderColor = source.BorderColor
            GradientMode = source.GradientMode
            FontStyleDelta = source.FontStyleDelta
            Image = source.Image
            mFont = source.mFont
            Options.UseFont = source.Options.UseFont
            Options.UseForeColor = source.Options.UseForeColor
            Options.UseBackColor = source.Options.UseBackColor
            Options.UseBorderColor = source.Options.UseBorderColor
            Options.UseTextOptions = source.Options.UseTextOptions
            Options.UseImage = source.Options.UseImage
            TextOptions.HAlignment = source.TextOptions.HAlignment
            TextOptions.VAlignment = source.TextOptions.VAlignment
            TextOptions.WordWrap = source.TextOptions.WordWrap
            TextOptions.Trimming = source.TextOptions.Trimming
        End Sub
    End Class

    Public Class SerializableAppearanceObject
        Inherits AppearanceObject
    End Class

End Namespace
