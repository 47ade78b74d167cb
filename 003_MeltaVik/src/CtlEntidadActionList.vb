' Offers a single "Properties" designer task for the entity controls: selecting it opens a modal
' properties form bound to the control being designed. The constructor recognises the control by
' its exact runtime type name and keeps it in ctlEntidad. GetSortedActionItems publishes the task,
' and PropertiesControl runs it.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports UnoEEGeneral.clsGenerales

Public Class CtlEntidadActionList
  Inherits DesignerActionList
  ''' <summary>
  ''' Typed as Object because it can hold any of the seven entity control types. It stays Nothing
  ''' when the component's type name matches none of them.
  ''' </summary>
  Private ctlEntidad As Object

  Private designerActionUISvc As DesignerActionUIService = Nothing

  ''' <summary>
  ''' The designer builds this list for one component. Everything stored here comes from that
  ''' component and from its service provider.
  ''' </summary>
  Public Sub New(ByVal component As IComponent)

    ' Llamada al constructor de la clase base
    MyBase.New(component)

    ' Almacenar una referencia a Control:
    If GblCadenasIguales(component.GetType.Name, "ctlEntidadVb6") Then Me.ctlEntidad = CType(component, ctlEntidadVb6)
    ' The checks compare the exact type name, not the inheritance chain. A subclass with its own
    ' name therefore matches none of them, and ctlEntidad is left as Nothing.
    If GblCadenasIguales(component.GetType.Name, "ctlEntidadItemVb6") Then Me.ctlEntidad = CType(component, ctlEntidadItemVb6)
    If GblCadenasIguales(component.GetType.Name, "ctlEntidadPeriodoVb6") Then Me.ctlEntidad = CType(component, ctlEntidadPeriodoVb6)
    If GblCadenasIguales(component.GetType.Name, "ctlEntidadComboVb6") Then Me.ctlEntidad = CType(component, ctlEntidadComboVb6)
    If GblCadenasIguales(component.GetType.Name, "ctlEntidadExtVb6") Then Me.ctlEntidad = CType(component, ctlEntidadExtVb6)
    If GblCadenasIguales(component.GetType.Name, "ctlEntidadAFVb6") Then Me.ctlEntidad = CType(component, ctlEntidadAFVb6)
    If GblCadenasIguales(component.GetType.Name, "ctlEntidadVehiculoVb6") Then Me.ctlEntidad = CType(component, ctlEntidadVehiculoVb6)

    ' Adquirirse del servicio DesignerActionUIService y 
    ' guardar una referencia.
    Me.designerActionUISvc = CType(GetService(GetType(DesignerActionUIService)), _
                                        DesignerActionUIService)

  End Sub

  '-----------------------------------------------------------------
  ' Utilidad para encontrar el nombre de propiedad
  Private Function GetPropertyByName(ByVal pvNameProperty As String) As PropertyDescriptor
    Dim vopPropiedad As PropertyDescriptor
    ' The property is looked up by name on the stored control's descriptors. The same name can
    ' therefore resolve on whichever entity type was captured.
    vopPropiedad = TypeDescriptor.GetProperties(Me.ctlEntidad)(pvNameProperty)
    If vopPropiedad Is Nothing Then
      Throw New ArgumentException("Propiedad no encontrada!", pvNameProperty)
    End If
    Return vopPropiedad
  End Function

  '-----------------------------------------------------------------
  ' Método de tarea que muestra las propiedades del control.
  Public Sub PropertiesControl()
    ' Using disposes the form once ShowDialog returns, so the dialog is fully closed before the
    ' form is released.
    Using f As New frmProperties
      f.pubTipoEntidad = Me.ctlEntidad
      f.ShowDialog()
    End Using
  End Sub
  '----------------------------------------------------------------------------------------
  ' Devuelve la colección de elementos de tarea.
  Public Overrides Function GetSortedActionItems() As DesignerActionItemCollection
    Dim items As New DesignerActionItemCollection()

    ' The entry is linked to PropertiesControl by the name string. Renaming that method also
    ' requires changing this string, or the task no longer reaches it.
    ModGenerales.AddItemMethod(items, Me, "PropertiesControl", "Properties", "", "", True)
    Return items
  End Function
End Class
