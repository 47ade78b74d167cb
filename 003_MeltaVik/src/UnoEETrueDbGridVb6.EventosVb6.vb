' Declares the public events of a partial grid class built on RenvoZaTrueDBGrid. Each event uses
' its own _Vb6 handler delegate and covers focus, keyboard, mouse, scrolling, selection,
' unbound-column, validation, filtering, row-style, add-new and drag notifications. The #If
' directive compiles this only for the WindowsForms, Empty or Windows project types.
Imports C1.Win.C1TrueDBGrid
Imports MeltaVik.UnoEE.Constantes_Vb6
Imports UnoEE
Imports UnoEE.Reflexion_Vb6
Imports UnoEE.Serializacion_Vb6
Imports UnoEE.StringFuntions_Vb6

#If (_MyType = "WindowsForms") Or (_MyType = "Empty") Or (_MyType = "Windows") Then


Partial Public Class UnoEETrueDbGridVb6
    Inherits RenvoZaTrueDBGrid
    Implements IControlVb6

#Region "       Eventos Compatibilidad Vb6      "

    ''' <summary>
    ''' Visual Basic allows RaiseEvent for these events only inside this class. Consumers subscribe
    ''' with AddHandler or a WithEvents field.
    ''' </summary>
    Public Event GotFocus_Vb6 As GotFocus_Vb6EventHandler
    Public Event KeyDown_Vb6 As KeyDown_Vb6EventHandler
    Public Event KeyPress_Vb6 As KeyPress_Vb6EventHandler
    Public Event KeyUp_Vb6 As KeyUp_Vb6EventHandler
    Public Event LeftColChange_Vb6 As LeftColChange_Vb6EventHandler
    Public Event LostFocus_Vb6 As LostFocus_Vb6EventHandler

    Public Event MouseDown_Vb6 As MouseDown_Vb6EventHandler

    Public Event MouseMove_Vb6 As MouseMove_Vb6EventHandler

    Public Event MouseUp_Vb6 As MouseUp_Vb6EventHandler

    Public Event Scroll_Vb6 As Scroll_Vb6EventHandler
    Public Event SelChange_Vb6 As SelChange_Vb6EventHandler
    Public Event UnboundColumnFetch_Vb6 As UnboundColumnFetch_Vb6EventHandler
    Public Event Validate_Vb6 As Validate_Vb6EventHandler
    Public Event FilterChange_Vb6 As FilterChange_Vb6EventHandler
    Public Event PostEvent_Vb6 As PostEvent_Vb6EventHandler
    Public Event FetchRowStyle_Vb6 As FetchRowStyle_Vb6EventHandler
    Public Event OnAddNew_Vb6 As OnAddNew_Vb6EventHandler
    Public Event DragCell_Vb6 As DragCell_Vb6EventHandler
#End Region

End Class

#End If
