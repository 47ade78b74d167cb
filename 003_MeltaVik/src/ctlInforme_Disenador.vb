' Adds a smart-tag panel to ctlInforme at design time. The designer lazily builds one action list
' that wraps the control being designed. That list exposes proxy properties that read and write
' ctlInforme's width, help-context and tooltip settings. GetSortedActionItems tells the panel
' which of those properties to show, under which headers and in what order. Each item's member
' name is matched to the list's public properties by name, so renaming a property means updating
' its item string too.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design

''' <summary>
''' Designer attached to ctlInforme; the action list collection is the only thing it customizes.
''' </summary>
Public Class ctlInforme_Disenador

    Inherits System.Windows.Forms.Design.ControlDesigner

#Region " Atributos "

    ''' <summary>
    ''' Built on the first request, then the same collection instance is returned on every later
    ''' call.
    ''' </summary>
    Private priObj_ListaTareas As DesignerActionListCollection
#End Region

#Region " Propiedades "

    Overrides ReadOnly Property ActionLists() As DesignerActionListCollection
        Get
            If (priObj_ListaTareas Is Nothing) Then
                priObj_ListaTareas = New DesignerActionListCollection
                ' Me.Control is the component being designed, and the list casts it to ctlInforme,
                ' so this designer only works when attached to that type.
                priObj_ListaTareas.Add(New ctlInforme_ListaTareas(Me.Control))
            End If

            Return priObj_ListaTareas
        End Get
    End Property

#End Region

End Class

''' <summary>
''' Model behind the smart-tag panel. Each property forwards to a property of the ctlInforme
''' instance with no validation, so getters show the control's current value and setters write
''' straight into it.
''' </summary>
Friend Class ctlInforme_ListaTareas

    Inherits DesignerActionList

#Region " Atributos "

    Private priObj_InstanciaActualControl As ctlInforme
    Private priObj_ServiciosDisenador As DesignerActionUIService

#End Region

#Region " Constructores "

    ''' <summary>
    ''' The component arrives as an IComponent; CType throws InvalidCastException if it is not a
    ''' ctlInforme, and then the panel is never built.
    ''' </summary>
    Sub New(ByVal inObj_InstanciaControl As IComponent)
        MyBase.New(inObj_InstanciaControl)

        'Establecemos que control se esta colocando
        Me.priObj_InstanciaActualControl = CType(inObj_InstanciaControl, ctlInforme)
        ' The UI service is looked up through the component's site, so it can come back as Nothing
        ' when the component is not sited in a designer host.
        Me.priObj_ServiciosDisenador = CType(Me.GetService(GetType(DesignerActionUIService)), DesignerActionUIService)

    End Sub
#End Region

#Region " Propiedades "

#Region " COMBO "

    Public Property Combo_Width() As Integer
        Get
            Return Me.priObj_InstanciaActualControl.WidthCombo
        End Get
        Set(ByVal Value As Integer)
            Me.priObj_InstanciaActualControl.WidthCombo = Value
        End Set
    End Property

    ''' <summary>
    ''' The groups below repeat this HelpContextId and ToolTipText pair, once for each part of the
    ''' control.
    ''' </summary>
    Public Property Combo_HelpContextId() As Long
        Get
            Return Me.priObj_InstanciaActualControl.HelpContexIdCboReporte
        End Get
        Set(ByVal Value As Long)
            Me.priObj_InstanciaActualControl.HelpContexIdCboReporte = Value
        End Set
    End Property

    Public Property Combo_ToolTipText() As String
        Get
            Return Me.priObj_InstanciaActualControl.ToolTipTextCboReporte
        End Get
        Set(ByVal Value As String)
            Me.priObj_InstanciaActualControl.ToolTipTextCboReporte = Value
        End Set
    End Property

#End Region

#Region " USUARIO "

    Public Property Usuario_HelpContextId() As Long
        Get
            Return Me.priObj_InstanciaActualControl.HelpContexIdUsuario
        End Get
        Set(ByVal Value As Long)
            Me.priObj_InstanciaActualControl.HelpContexIdUsuario = Value
        End Set
    End Property

    Public Property Usuario_ToolTipText() As String
        Get
            Return Me.priObj_InstanciaActualControl.ToolTipTextUsuario
        End Get
        Set(ByVal Value As String)
            Me.priObj_InstanciaActualControl.ToolTipTextUsuario = Value
        End Set
    End Property

#End Region

#Region " TODOS LOS USUARIOS "

    Public Property TodosLosUsuarios_HelpContextId() As Long
        Get
            Return Me.priObj_InstanciaActualControl.HelpContexIdTodosUsuario
        End Get
        Set(ByVal Value As Long)
            Me.priObj_InstanciaActualControl.HelpContexIdTodosUsuario = Value
        End Set
    End Property

    Public Property TodosLosUsuarios_ToolTipText() As String
        Get
            Return Me.priObj_InstanciaActualControl.ToolTipTextTodosUsuario
        End Get
        Set(ByVal Value As String)
            Me.priObj_InstanciaActualControl.ToolTipTextTodosUsuario = Value
        End Set
    End Property

#End Region

#Region " SALVAR "
    Public Property Salvar_HelpContextId() As Long
        Get
            Return Me.priObj_InstanciaActualControl.HelpContexIdCmdSalvar
        End Get
        Set(ByVal Value As Long)
            Me.priObj_InstanciaActualControl.HelpContexIdCmdSalvar = Value
        End Set
    End Property

    Public Property Salvar_ToolTipText() As String
        Get
            Return Me.priObj_InstanciaActualControl.ToolTipTextCmdSalvar
        End Get
        Set(ByVal Value As String)
            Me.priObj_InstanciaActualControl.ToolTipTextCmdSalvar = Value
        End Set
    End Property
#End Region

#Region " ELIMINAR "
    Public Property Eliminar_HelpContextId() As Long
        Get
            Return Me.priObj_InstanciaActualControl.HelpContexIdCmdEliminar
        End Get
        Set(ByVal Value As Long)
            Me.priObj_InstanciaActualControl.HelpContexIdCmdEliminar = Value
        End Set
    End Property

    Public Property Eliminar_ToolTipText() As String
        Get
            Return Me.priObj_InstanciaActualControl.ToolTipTextCmdEliminar
        End Get
        Set(ByVal Value As String)
            Me.priObj_InstanciaActualControl.ToolTipTextCmdEliminar = Value
        End Set
    End Property
#End Region


#End Region

#Region " Métodos "

    ''' <summary>
    ''' Rebuilds the panel layout on every call. The five headers come first, then the property
    ''' items, and each item's category string names the header it appears under.
    ''' </summary>
    Public Overrides Function GetSortedActionItems() As DesignerActionItemCollection

        Dim lobj_Colección_Elemento As New DesignerActionItemCollection
        Dim inl_Categoria_Combo As String = "Combo"
        Dim inl_Categoria_Usuario As String = "Usuario"
        Dim inl_Categoria_TodosLosusuarios As String = "Todos los usuarios"
        Dim inl_Categoria_Salvar As String = "Salvar"
        Dim inl_Categoria_Eliminar As String = "Eliminar"

        lobj_Colección_Elemento.Add(New DesignerActionHeaderItem(inl_Categoria_Combo))
        lobj_Colección_Elemento.Add(New DesignerActionHeaderItem(inl_Categoria_Usuario))
        lobj_Colección_Elemento.Add(New DesignerActionHeaderItem(inl_Categoria_TodosLosusuarios))
        lobj_Colección_Elemento.Add(New DesignerActionHeaderItem(inl_Categoria_Salvar))
        lobj_Colección_Elemento.Add(New DesignerActionHeaderItem(inl_Categoria_Eliminar))

        'Categoria Combo
        lobj_Colección_Elemento.Add(New DesignerActionPropertyItem("Combo_Width", "Width", inl_Categoria_Combo, ""))
        ' The first argument must match a public property name of this class exactly, e.g.
        ' "Combo_HelpContextId". The second is the label shown in the panel, and the empty fourth
        ' argument leaves the item with no description.
        lobj_Colección_Elemento.Add(New DesignerActionPropertyItem("Combo_HelpContextId", "HelpContextId", inl_Categoria_Combo, ""))
        lobj_Colección_Elemento.Add(New DesignerActionPropertyItem("Combo_ToolTipText", "ToolTipText", inl_Categoria_Combo, ""))

        'Categoria Usuario
        lobj_Colección_Elemento.Add(New DesignerActionPropertyItem("Usuario_HelpContextId", "HelpContextId", inl_Categoria_Usuario, ""))
        lobj_Colección_Elemento.Add(New DesignerActionPropertyItem("Usuario_ToolTipText", "ToolTipText", inl_Categoria_Usuario, ""))

        'Categoria Todos los usuarios
        lobj_Colección_Elemento.Add(New DesignerActionPropertyItem("TodosLosUsuarios_HelpContextId", "HelpContextId", inl_Categoria_TodosLosusuarios, ""))
        ' Reusing the same variables that named the headers keeps category and header text
        ' identical, and that is what groups each item under its header.
        lobj_Colección_Elemento.Add(New DesignerActionPropertyItem("TodosLosUsuarios_ToolTipText", "ToolTipText", inl_Categoria_TodosLosusuarios, ""))

        'Categoria Salvar
        lobj_Colección_Elemento.Add(New DesignerActionPropertyItem("Salvar_HelpContextId", "HelpContextId", inl_Categoria_Salvar, ""))
        lobj_Colección_Elemento.Add(New DesignerActionPropertyItem("Salvar_ToolTipText", "ToolTipText", inl_Categoria_Salvar, ""))

        'Categoria Eliminar
        lobj_Colección_Elemento.Add(New DesignerActionPropertyItem("Eliminar_HelpContextId", "HelpContextId", inl_Categoria_Eliminar, ""))
        lobj_Colección_Elemento.Add(New DesignerActionPropertyItem("Eliminar_ToolTipText", "ToolTipText", inl_Categoria_Eliminar, ""))


        ' The panel receives 11 property items in 5 groups: 3 for the combo and 2 for each of the
        ' other parts.
        Return lobj_Colección_Elemento
    End Function

#End Region

End Class
