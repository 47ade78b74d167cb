' Defines a serializable form that only centers itself on screen, via ModGenerales.CentrarForma,
' when Load_vb6 fires.
Imports UnoEEGeneral.clsGenerales
Imports System
Imports UnoEEDatos.clsDatos
<System.Serializable()> Public Class frmPreparando

    Inherits UnoEEFormVb6

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Private Sub frmPreparando_Load_vb6() Handles Me.Load_vb6
        ModGenerales.CentrarForma(Me)
    End Sub

End Class
