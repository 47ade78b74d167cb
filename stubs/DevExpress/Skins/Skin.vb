' Stand-in for DevExpress.Skins (third-party suite, not available here): a skin is a set of named colours;
' here every look-and-feel maps the names onto the system colours of the same name.
Namespace DevExpress.Skins

    Public Class CommonSkins
        Public Shared Function GetSkin(provider As DevExpress.LookAndFeel.UserLookAndFeel) As Skin
            Return New Skin()
        End Function
    End Class

    Public Class Skin
        Public ReadOnly Property Colors As New SkinColors
    End Class

    Public Class SkinColors
        ''' <summary>A named colour ("Control", "ControlText", "Highlight"...) as the system colour of that name.</summary>
        Default Public ReadOnly Property Item(name As String) As Color
            Get
                Dim c As Color = Color.FromName(name)
                Return If(c.IsKnownColor, c, Color.Empty)
            End Get
        End Property
    End Class

End Namespace
