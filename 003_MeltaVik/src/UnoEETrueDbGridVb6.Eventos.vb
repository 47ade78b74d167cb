' Declares nineteen public events on the grid class that hosting code can subscribe to with
' Handles or AddHandler. Each event is typed by a delegate nested in this same class, named after
' the event plus an EventHandler suffix. That delegate fixes the parameter list every subscriber
' must match, and any RaiseEvent for the event must pass matching arguments.
Imports System.ComponentModel.Design
Imports UnoEEGeneral

Imports C1.Win.C1TrueDBGrid
Partial Public Class UnoEETrueDbGridVb6
    Inherits RenvoZaTrueDBGrid
    Implements IControlVb6

    ''' <summary>
    ''' Because each event names a delegate type instead of an inline parameter list, changing one
    ''' nested delegate's signature changes what every handler of that event must accept.
    ''' </summary>
    Public Event DblClick_Vb6 As UnoEETrueDbGridVb6.DblClick_Vb6EventHandler
    Public Event HeadClick_Vb6 As UnoEETrueDbGridVb6.HeadClick_Vb6EventHandler
    Public Event RowColChange_Vb6 As UnoEETrueDbGridVb6.RowColChange_Vb6EventHandler
    Public Event AfterColEdit_Vb6 As UnoEETrueDbGridVb6.AfterColEdit_Vb6EventHandler
    Public Event AfterInsert_Vb6 As UnoEETrueDbGridVb6.AfterInsert_Vb6EventHandler
    Public Event AfterUpdate_Vb6 As UnoEETrueDbGridVb6.AfterUpdate_Vb6EventHandler
    Public Event BeforeRowColChange_Vb6 As UnoEETrueDbGridVb6.BeforeRowColChange_Vb6EventHandler
    Public Event BeforeUpdate_Vb6 As UnoEETrueDbGridVb6.BeforeUpdate_Vb6EventHandler
    Public Event ButtonClick_Vb6 As UnoEETrueDbGridVb6.ButtonClick_Vb6EventHandler
    Public Event Change_Vb6 As UnoEETrueDbGridVb6.Change_Vb6EventHandler
    Public Event ColEdit_Vb6 As UnoEETrueDbGridVb6.ColEdit_Vb6EventHandler
    Public Event ColResize_Vb6 As UnoEETrueDbGridVb6.ColResize_Vb6EventHandler
    Public Event ComboSelect_Vb6 As UnoEETrueDbGridVb6.ComboSelect_Vb6EventHandler
    Public Event DataSourceChanged_Vb6 As UnoEETrueDbGridVb6.DataSourceChanged_Vb6EventHandler
    Public Event DragDrop_Vb6 As UnoEETrueDbGridVb6.DragDrop_Vb6EventHandler
    Public Event DragOver_Vb6 As UnoEETrueDbGridVb6.DragOver_Vb6EventHandler
    Public Event Error_Vb6 As UnoEETrueDbGridVb6.Error_Vb6EventHandler
    Public Event FetchCellStyle_Vb6 As UnoEETrueDbGridVb6.FetchCellStyle_Vb6EventHandler
    Public Event FormatText_Vb6 As UnoEETrueDbGridVb6.FormatText_Vb6EventHandler

End Class
