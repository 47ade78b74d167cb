' Supplies a ToolStrip renderer that keeps the professional look but draws no border, because its
' border override does nothing.
Namespace SobreescribirControl

    Friend Class SobreescribirControl_ToolStrip

        Inherits System.Windows.Forms.ToolStripProfessionalRenderer

#Region " Métodos "

        Protected Overrides Sub OnRenderToolStripBorder(ByVal args As System.Windows.Forms.ToolStripRenderEventArgs)
            'No Mostrar el borde
        End Sub

#End Region

    End Class

End Namespace
