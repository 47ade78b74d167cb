Imports System.Windows.Forms
Imports System.Drawing

Imports System.ComponentModel
Public Class frmHerencia
    Inherits DevExpress.XtraEditors.XtraForm

    Dim prvPtPuntoAnteior As New Point
    Public pubShtIndNumerico As Short
    Public pubShtIndNoteclado As Short

    '+--------------------------------------------------------+
    '|Clase: frmHerencia
    '|Nombre: ProcessCmdKey
    '+--------------------------------------------------------+

    Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Escape closes the form and returns True so the key is not passed on; any other key
        ' returns False and continues to normal key handling.
        Select Case keyData
            Case Keys.Escape
                ProcessCmdKey = True
                Me.Close()
        End Select
    End Function

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

End Class
