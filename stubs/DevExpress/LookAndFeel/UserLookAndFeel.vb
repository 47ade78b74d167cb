' Stand-in for DevExpress.LookAndFeel (third-party suite, not available here): the look-and-feel settings a
' control or the application (Default) holds; StyleChanged fires when the style changes.
Namespace DevExpress.LookAndFeel

    Public Enum LookAndFeelStyle
        Flat = 0
        UltraFlat = 1
        Style3D = 2
        Office2003 = 3
        Skin = 4
    End Enum

    Public Class UserLookAndFeel
        Private Shared ReadOnly prvDefault As New UserLookAndFeel With {.UseDefaultLookAndFeel = False}
        Private prvStyle As LookAndFeelStyle = LookAndFeelStyle.Skin

        Public Shared ReadOnly Property [Default] As UserLookAndFeel
            Get
                Return prvDefault
            End Get
        End Property

        Public Event StyleChanged As EventHandler

        Public Property UseDefaultLookAndFeel As Boolean = True

        ''' <summary>This object's style, or the application's while UseDefaultLookAndFeel is on.</summary>
        Public Property Style As LookAndFeelStyle
            Get
                Return If(UseDefaultLookAndFeel AndAlso Me IsNot prvDefault, prvDefault.Style, prvStyle)
            End Get
            Set(value As LookAndFeelStyle)
                If value = prvStyle Then Return
                prvStyle = value
                RaiseEvent StyleChanged(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

End Namespace
