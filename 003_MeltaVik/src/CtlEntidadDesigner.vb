' Gives the Windows Forms designer one action list, built around the designed component, for any
' control that names this class as its designer.
Option Explicit On
Option Strict On

Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design

<System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Public Class CtlEntidadDesigner
    Inherits ControlDesigner

    'Colección de verbos
    Private lists As DesignerActionListCollection

    'Redefine la acción a predeterminada
    Public Overrides ReadOnly Property ActionLists() As DesignerActionListCollection
        Get
            ' The collection is built on first request and cached, so later calls return the same
            ' list.
            If lists Is Nothing Then
                lists = New DesignerActionListCollection()
                lists.Add(New CtlEntidadActionList(Me.Component))
            End If
            Return lists
        End Get
    End Property
End Class
