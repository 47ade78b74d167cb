' Designer-generated partial declaration of a Windows Forms user control: it holds the child
' labels and two table layout panels as WithEvents fields, plus private Boolean, font and color
' state and a public CerrarContenedor event that subscribers can handle.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctlTecladoAlfabetico
    Inherits System.Windows.Forms.UserControl

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach to these labels; even the one named as
    ''' a button is typed UnoEELabel.
    ''' </summary>
    Friend WithEvents UnoEEButtonTecla0x0 As MeltaVik.UnoEELabel
    Friend WithEvents UnoEELabel29 As MeltaVik.UnoEELabel
    Friend WithEvents UnoEELabel30 As MeltaVik.UnoEELabel
    Friend WithEvents UnoEELabel31 As MeltaVik.UnoEELabel
    Friend WithEvents UnoEELabel32 As MeltaVik.UnoEELabel
    Friend WithEvents UnoEELabel33 As MeltaVik.UnoEELabel
    Friend WithEvents UnoEELabel34 As MeltaVik.UnoEELabel
    Friend WithEvents UnoEELabel35 As MeltaVik.UnoEELabel
    Friend WithEvents UnoEELabel36 As MeltaVik.UnoEELabel
    Friend WithEvents UnoEELabel37 As MeltaVik.UnoEELabel
    Friend WithEvents tlpOculto As MeltaVik.UnoeeTableLayoutPanel
    Friend WithEvents UnoEELabel1 As MeltaVik.UnoEELabel
    Friend WithEvents tlpOperaciones As MeltaVik.UnoeeTableLayoutPanel
    Friend WithEvents btnCierreAlfa As MeltaVik.UnoEELabel
    Friend WithEvents lblCierreSim As MeltaVik.UnoEELabel

#Region "Declaraciones del Formulario"

#Region "Declaraciones de Variables a Nivel de la Clase"
    Private prvBlnTeclaOperacionAlternarEstaActiva As Boolean
    Private prvBlnTeclaOperacionMayusMinusEstaActiva As Boolean
    Private prvBlnTeclaPanelOcultoActiva As Boolean
    ''' <summary>
    ''' Typed as Control, so it can refer to any child control.
    ''' </summary>
    Private prvObjUltimaTeclaOprimida As Control

    Private prvObjFuenteElegidaTeclas As System.Drawing.Font
    Private prvObjColorFondoTeclas As System.Drawing.Color
    Private prvObjColorFlatMouseDown As System.Drawing.Color

    Private prvBlnHabilitarRepeticionTeclas As Boolean

#End Region

#End Region

#Region "Declaraciones de Propiedades a Nivel de la Clase"
    ''' <summary>
    ''' Despite its region name, these are private fields; like every Boolean field here, they start
    ''' as False.
    ''' </summary>
    Private prvBlnFinalizarRepeticion As Boolean
    Private prvBlnOcultarCierre As Boolean
#End Region

#Region "Declaraciones de los Eventos a Nivel de la Clase"
    ''' <summary>
    ''' Handlers must match the CerrarContenedorEventHandler delegate signature.
    ''' </summary>
    Public Event CerrarContenedor As CerrarContenedorEventHandler
#End Region

End Class
