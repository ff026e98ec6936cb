' Stand-in for DevExpress.LookAndFeel and DevExpress.Skins: look-and-feel settings and skin colours from the system colours.
Namespace DevExpress.LookAndFeel

    Public Enum LookAndFeelStyle
        Flat
        UltraFlat
        Style3D
        Office2003
        WindowsXP
        Skin
    End Enum

    Public Class UserLookAndFeel
        Public Property SkinName As String = "DevExpress Style"
        Public Property Style As LookAndFeelStyle = LookAndFeelStyle.Skin
        Public Property UseDefaultLookAndFeel As Boolean = True
        Public Property UseWindowsXPTheme As Boolean
        Public Property SkinMaskColor As Color = Color.Empty
        Public Property SkinMaskColor2 As Color = Color.Empty

        Public Sub SetSkinStyle(skinName As String)
            Me.SkinName = skinName
            Style = LookAndFeelStyle.Skin
            UseDefaultLookAndFeel = False
        End Sub

        ''' <summary>The look and feel in force: this one unless it defers to the default.</summary>
        Public ReadOnly Property ActiveLookAndFeel As UserLookAndFeel
            Get
                If UseDefaultLookAndFeel Then Return UserLookAndFeel.Default
                Return Me
            End Get
        End Property

        Public Shared ReadOnly Property [Default] As New UserLookAndFeel With {.UseDefaultLookAndFeel = False}
    End Class

End Namespace

Namespace DevExpress.Skins

    Public Enum SkinProductId
        Common
        Tab
        Bars
        Docking
        Editors
        Grid
    End Enum

    Public NotInheritable Class TabSkinProperties
        Public Const RowIndentNear As String = "RowIndentNear"
    End Class

    Public Class SkinColors
        ''' <summary>The system colour whose name matches, else the control text colour.</summary>
        Public Function GetColor(name As String) As Color
            ' Colours come from SystemColors by property name, not from the skin's colour table as
            ' in the library. A name ending in Text that matches no system colour gives
            ' HighlightText.
            For Each p In GetType(SystemColors).GetProperties()
                If String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase) Then Return CType(p.GetValue(Nothing), Color)
            Next
            If name IsNot Nothing AndAlso name.EndsWith("Text", StringComparison.OrdinalIgnoreCase) Then Return SystemColors.HighlightText
            Return SystemColors.ControlText
        End Function
    End Class

    Public Class Skin
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public ReadOnly Property Name As String
        ''' <summary>
        ''' This table starts empty and nothing fills it, so lookups such as RowIndentNear find no
        ''' entry. In the library, skins carry these values from their skin data.
        ''' </summary>
        Public ReadOnly Property Properties As New Hashtable
        Public ReadOnly Property Colors As New SkinColors
    End Class

    Public Class SkinContainer
        Public Sub New(skinName As String)
            Me.SkinName = skinName
        End Sub
        Public ReadOnly Property SkinName As String
    End Class

    Public Class SkinManager
        Private ReadOnly mSkins As New Dictionary(Of String, Skin)(StringComparer.OrdinalIgnoreCase)

        Public Shared ReadOnly Property [Default] As New SkinManager

        ''' <summary>The skins asked for so far.</summary>
        Public ReadOnly Property Skins As List(Of SkinContainer)
            Get
                Return mSkins.Keys.Select(Function(k) New SkinContainer(k)).ToList()
            End Get
        End Property

        Public Function GetSkin(product As SkinProductId, skinName As String) As Skin
            Dim key = product.ToString() & "|" & skinName
            Dim s As Skin = Nothing
            If Not mSkins.TryGetValue(key, s) Then
                s = New Skin(skinName)
                mSkins(key) = s
            End If
            Return s
        End Function
    End Class

    Public NotInheritable Class CommonSkins
        Public Shared Function GetSkin(lookAndFeel As DevExpress.LookAndFeel.UserLookAndFeel) As Skin
            Return SkinManager.Default.GetSkin(SkinProductId.Common, lookAndFeel.ActiveLookAndFeel.SkinName)
        End Function
    End Class

End Namespace
