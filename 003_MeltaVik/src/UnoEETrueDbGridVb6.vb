Option Explicit On
Option Strict On
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Linq.Expressions
Imports UnoEEDatos
Imports UnoEEGeneral

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class UnoEETrueDbGridVb6
	Inherits RenvoZaTrueDBGrid
	Implements IControlVb6

	'Requerido por el Diseñador de Windows Forms
	Private components As System.ComponentModel.IContainer

	'Control reemplaza a Dispose para limpiar la lista de componentes.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The Finally makes the base grid dispose even when disposing the designer components
		' throws, so the grid's own resources are never left behind.
		Try
			' Components are freed only on explicit disposal, not when called from a finalizer.
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UnoEETrueDbGridVb6))
		Me.BDSource = New System.Windows.Forms.BindingSource(Me.components)
		CType(Me.BDSource, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'UnoEETrueDbGridVb6
		'
		Me.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.PreviewInfo.ZoomFactor = 75.0R
		Me.PrintInfo.PageSettings = CType(resources.GetObject("UnoEETrueDbGridVb6.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		CType(Me.BDSource, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub

	''' <summary>
	''' BDSource lives in the components container, so it is disposed with it.
	''' </summary>
	Friend WithEvents BDSource As System.Windows.Forms.BindingSource

#Region "Miembros Privados"
	Private prvHelpContextId As Int32
	Private prvLngIDAyuda As Long
	Private prvIntIndex As Short
	Private prvStrDataSource As String
	Private prvObjDataSource As Object
	''' <summary>
	''' WithEvents lets Handles clauses follow whatever recordset this field holds; assigning a new
	''' one moves the handlers to it and leaves the old one unhooked.
	''' </summary>
	Private WithEvents prvDataSourceExt As clsRecordset
	Private prvBlnMarqueeUnique As Boolean
	Private prvBlnInsertMode As Boolean
	''' <summary>
	''' WithEvents means replacing the CurrencyManager rewires its position and item events to the
	''' new binding, so it must be swapped, not mutated.
	''' </summary>
	Private WithEvents prvObjCurr As CurrencyManager
	Private prvStrTooltip As String
	Private prvBlnBatchUpdate As Boolean
	Private prvBlnAlignment As Boolean
	Private prvBlnRowColChange As Boolean
	Private prvBlnCol As Boolean
	Private prvColLeft As Integer
	Private prvBlnEOF As Boolean
	Private prvBlnDesdeArray As Boolean
	Private prvArray As Object
	Private prvBlnTieneDatosArray As Boolean
	Private prvIntMsgIDPostEvent As Int32
	''' <summary>
	''' Hidden from the property grid and from designer serialization, so the value is set only at
	''' run time.
	''' </summary>
	<Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
	Public pubblnDesdeRecordset As Boolean
	Private prvKeyCode As Keys				'variable que funciona junto con prvINTvKey para manejar los SENDkeys ver bloque #keyUP
	Private prvIntIndexCol As Int32			'para "when user changes a row" (force validation TrueDBGrid Bugs)
	Private prvIntIndexRow As Int32
#End Region


#Region "Eventos"
	''' <summary>
	''' These events mirror the older grid so migrated screens keep their handlers.
	''' </summary>
	Public Event BeforeColEdit_Vb6 As BeforeColEdit_Vb6EventHandler
	Public Event BeforeColUpdate_Vb6 As BeforeColUpdate_Vb6EventHandler
	Public Event AfterColUpdate_Vb6 As AfterColUpdate_Vb6EventHandler
	Public Event AfterDelete_Vb6 As AfterDelete_Vb6EventHandler
	Public Event BeforeDelete_Vb6 As BeforeDelete_Vb6EventHandler
	Public Event BeforeInsert_Vb6 As BeforeInsert_Vb6EventHandler
	Public Event Click_Vb6 As Click_Vb6EventHandler

#End Region

	Private prvblnVisible As Boolean
	Private prvIntEventoActivo As clsGenerales.pubEnumEventoTDGrid

	'''<summary>
	''' Se declaro esta propiedad ColumnsVb6 para reemplazar el objeto Columns de la parte pública del control nuevo (Esta propiedad devuelve un objeto personalizado).
	''' Se hacia necesario porque en migraciones anteriores de formularios se cargaban columnas en tiempo de ejecución y se agregaban en la colección propia del contró nuevo () y nunca al objeto original, 
	''' lo que generaba problemas en formularios que se iban a ejecutar OCX vs Control Nuevo. En este último caso el control nuevo trataba de accesar a alguna columna como por ejemplo 'DescGasto' (agregada en
	''' tiempo de ejecución) y por tanto no la encontraba en la colección del control ya que 'DescGasto' solo estaba en la colección antigua del control. 
	''' </summary>
	Public ReadOnly Property ColumnsVb6() As clsCollectionColumnVb6

#Region "Métodos Privados"
#End Region

#Region "Métodos Públicos"
#End Region

#Region "Propiedades Públicas"
#End Region

End Class
