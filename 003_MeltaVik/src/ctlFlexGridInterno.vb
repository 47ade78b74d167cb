' Lays out an internal grid control made of two C1FlexGrid grids, a group label and a two-image
' list, and declares the state used by the code that drives them. The flexFiltro grid is a single
' 19-pixel row at y=16, hidden at design time. The flexConsulta grid sits just below it at y=38
' and shows read-only results. Fields cover dragging, grouping, editable and check columns, and
' cell styles, and Win32 declarations support moving elements with the mouse.
Imports UNOEEConstantes
Imports UNOEEConstantes.Comunes
Imports UNOEEDatos
Imports UNOEEGeneral
Imports System.Linq
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports DevExpress.XtraPivotGrid
Imports C1.Win.C1Document
Imports DevExpress.Spreadsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctlFlexGridInterno
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base control is disposed even if disposing the designer
        ' components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlFlexGridInterno))
        Me.flexFiltro = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexConsulta = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ImgList = New System.Windows.Forms.ImageList(Me.components)
        Me.lblGrupo = New MeltaVik.UnoEELabel()
        CType(Me.flexFiltro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexConsulta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'flexFiltro
        '
        Me.flexFiltro.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flexFiltro.AutoResize = True
        Me.flexFiltro.ColumnInfo = resources.GetString("flexFiltro.ColumnInfo")
        Me.flexFiltro.ExtendLastCol = True
        Me.flexFiltro.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.flexFiltro.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flexFiltro.Location = New System.Drawing.Point(0, 16)
        Me.flexFiltro.Name = "flexFiltro"
        Me.flexFiltro.Rows.Count = 1
        Me.flexFiltro.Rows.DefaultSize = 19
        Me.flexFiltro.Rows.Fixed = 0
        Me.flexFiltro.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.flexFiltro.Size = New System.Drawing.Size(461, 19)
        Me.flexFiltro.StyleInfo = resources.GetString("flexFiltro.StyleInfo")
        Me.flexFiltro.TabIndex = 0
        Me.flexFiltro.Visible = False
        '
        'flexConsulta
        '
        Me.flexConsulta.AllowEditing = False
        Me.flexConsulta.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flexConsulta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flexConsulta.AutoResize = True
        Me.flexConsulta.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.flexConsulta.ColumnInfo = "1,1,0,0,0,95,Columns:"
        Me.flexConsulta.ExtendLastCol = True
        Me.flexConsulta.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.flexConsulta.Location = New System.Drawing.Point(0, 38)
        Me.flexConsulta.Name = "flexConsulta"
        Me.flexConsulta.Rows.Count = 1
        Me.flexConsulta.Rows.DefaultSize = 19
        Me.flexConsulta.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.flexConsulta.Size = New System.Drawing.Size(462, 233)
        Me.flexConsulta.StyleInfo = resources.GetString("flexConsulta.StyleInfo")
        Me.flexConsulta.TabIndex = 2
        Me.flexConsulta.Tree.Column = 0
        Me.flexConsulta.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Leaf
        '
        'ImgList
        '
        Me.ImgList.ImageStream = CType(resources.GetObject("ImgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList.Images.SetKeyName(0, "Button.bmp")
        Me.ImgList.Images.SetKeyName(1, "ButtonPressed.bmp")
        '
        'lblGrupo
        '
        Me.lblGrupo.AutoSize = True
        Me.lblGrupo.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.lblGrupo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrupo.HelpContextId = 0
        Me.lblGrupo.Location = New System.Drawing.Point(12, 10)
        Me.lblGrupo.Name = "lblGrupo"
        Me.lblGrupo.Size = New System.Drawing.Size(0, 13)
        Me.lblGrupo.TabIndex = 3
        Me.lblGrupo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlFlexGridInterno
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Controls.Add(Me.lblGrupo)
        Me.Controls.Add(Me.flexConsulta)
        Me.Controls.Add(Me.flexFiltro)
        Me.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.Name = "ctlFlexGridInterno"
        Me.Size = New System.Drawing.Size(463, 272)
        CType(Me.flexFiltro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexConsulta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Has one non-fixed row, no scroll bars and anchors on all four sides, so it stretches
    ''' horizontally with the control and stays one row high.
    ''' </summary>
    Friend WithEvents flexFiltro As C1FlexGrid
    ''' <summary>
    ''' Editing and sorting are turned off, whole rows are selected, and the tree is drawn in column
    ''' 0.
    ''' </summary>
    Friend WithEvents flexConsulta As C1FlexGrid
    Friend WithEvents lblGrupo As MeltaVik.UnoEELabel
    ''' <summary>
    ''' The images are keyed "Button.bmp" at index 0 and "ButtonPressed.bmp" at index 1, in the
    ''' order set in InitializeComponent.
    ''' </summary>
    Friend WithEvents ImgList As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Calling ReleaseCapture and then sending WM_NCLBUTTONDOWN with HTCAPTION makes Windows treat
    ''' a mouse press as a press on a title bar, so the window is dragged.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer
    Private Declare Sub ReleaseCapture Lib "user32" Alias "ReleaseCapture" ()
    Private Const WM_NCLBUTTONDOWN As Integer = 161
    Private Const HTCAPTION As Integer = 2
    'para mover los elementos.
    Private prvBlnCapture As Boolean

    Private prvBlnDragging As Boolean

    Private prvPtDown As POINTSGL

    Private prvPtControl As POINTSGL
    'para agrupar por controles
    Private prvGroupInfo() As ctlGrupos

    Private prvNoEventos As Boolean
    Private prvIntNewCtl As Integer
    Private prvIntActualGrupo As Integer

    Private prvBlnEnterCell As Boolean
    Private prvBlnDblClick As Boolean
    Private prvBlnMarcar As Boolean
    Private prvColColumnasCambioColor As Collection
    Private prvStrAliasColumnaRowid As String
    Private prvArrTypeCondicionCheck As TypeCondicionCheck()
    Private prvColPropColCadenaEditable As Collection
    Private prvColPropColFechaEditable As Collection
    Private prvColPropColNumeroEditable As Collection
    Private prvColPropColDineroEditable As Collection
    Private prvColPropColTasaEditable As Collection
    Private prvColPropColCantidadEditable As Collection
    Private prvColColumnasEditables As Collection
    Private prvBlnPrimerCambio As Boolean
    Private prvIntColumnaMouse As Integer
    Private prvIntFilaMouse As Integer
    Private prvBlnColocaCaptionColumnaBoton As Boolean
    Private prvIntFocusRect As Integer
    Private prvBlnHayColumnasCheck As Boolean
    Private prvBlnHayColumnasBoton As Boolean
    Private prvBlnHayColumnasEditables As Boolean
    Private prvCellStyleSeleccionada As CellStyle
    Private prvCellStyleFilaSubtotal As CellStyle
    Private prvBlnTipoGenerador As Boolean
    Private prvBlnDespuesRefrescar As Boolean

    Private prvBlnProcesarMouseDown As Boolean
    Private prvBlnAjustarAnchoColsPred As Boolean

    Public pubObjEstructuraConsulta As clsPropiedades
    Public pubStrFiltroEstructura As String
    Public pubIntTreeViewPropiedades As Integer
    Public pubBlnTreeView As Boolean
    Public pubStrSeparadorConcatenacion As String
    Public pubBlnMostrarCaptionCheck As Boolean
    Public pubStrSortColumn As String

    ''' <summary>
    ''' Subscribers need a handler matching the OrdenadoEventHandler delegate.
    ''' </summary>
    Public Event Ordenado As OrdenadoEventHandler

End Class
