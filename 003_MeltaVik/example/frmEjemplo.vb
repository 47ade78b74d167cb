Imports System.Linq
Imports MeltaVik
Imports UnoEEDatos

''' <summary>
''' What a host does: creates the library's controls, fills the recordsets they ask for and reads
''' their values.
''' </summary>
Public Class frmEjemplo
    Inherits Form

    Private ReadOnly dinValor As New ctlDinero
    Private WithEvents entCiudad As New ctlEntidad
    Private WithEvents cmdCiudades As New cmdConsulta
    Private ReadOnly lblEstado As New Label
    Private WithEvents conVentas As New ctlFlexConsulta
    Private prvStrParametros As String = ""

    Public Sub New()
        Text = "MeltaVik - ejemplo"
        Width = 760 : Height = 520
        dinValor.Format = "#,##0.00"
        dinValor.Value = 1234.5D
        dinValor.SetBounds(12, 12, 160, 24)
        entCiudad.CaptionCommand = "Ciudad"
        ' Which columns of the host's recordset hold the code, the description and the row id.
        entCiudad.NumParametroId = 1 : entCiudad.NumParametroDesc = 2 : entCiudad.NumParametroRowid = 0
        entCiudad.DispararEntidadSeleccionada = True
        cmdCiudades.Estilo = clsGeneral.pubEnumEstilo.VB6
        entCiudad.SetBounds(12, 48, 460, 26)
        cmdCiudades.SetBounds(480, 48, 120, 26)
        lblEstado.SetBounds(12, 84, 700, 24)
        conVentas.SetBounds(12, 116, 720, 350)
        Controls.AddRange(New Control() {dinValor, entCiudad, cmdCiudades, lblEstado, conVentas})
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' The query grid: its report type, the structure of its columns, then the rows.
        conVentas.PubTipoConsulta = 1
        conVentas.InicializarInterno()
        conVentas.PubRecEstructuraConsulta = Estructura()
        conVentas.pubBlnMostrarTotalPred = True
        conVentas.PubRecConsulta = Ventas()
    End Sub

    ''' <summary>A small table of cities, as a host would read it from its database.</summary>
    Private Function Ciudades() As clsRecordset
        Dim rs As New clsRecordset
        rs.Fields.Append("rowid", DbType.Int32, 4)
        rs.Fields.Append("id", DbType.String, 10)
        rs.Fields.Append("descripcion", DbType.String, 40)
        rs.Open()
        rs.AddNew({"rowid", "id", "descripcion"}, {7, "01", "Bogotá"})
        rs.AddNew({"rowid", "id", "descripcion"}, {8, "02", "Medellín"})
        rs.AddNew({"rowid", "id", "descripcion"}, {9, "03", "Cali"})
        rs.MoveFirst()
        Return rs
    End Function

    ''' <summary>One row per column of the query: alias, caption, data type (1 text, 4 money), total operation (2 sum).</summary>
    Private Function Estructura() As clsRecordset
        Dim strTextos As String() = {"nombre", "alias", "caption", "filtro", "formula_total", "formula_linea", "f_caption_usuario"}
        Dim strNumeros As String() = {"colindex", "plan_tipo", "plan_columna", "ind_visible", "ind_alinear", "ind_tipodato", "ind_totalizable",
                                      "ind_total_oper", "ind_agrupable", "grupo_nivel", "nro_decimal", "nro_consecutivo", "ancho_col",
                                      "formula_total_orden", "ind_tipo_origen", "ind_usuario", "formula_linea_orden"}
        Dim rs As New clsRecordset
        For Each strCampo In strTextos : rs.Fields.Append(strCampo, DbType.String) : Next
        For Each strCampo In strNumeros : rs.Fields.Append(strCampo, DbType.Int32) : Next
        rs.Open()
        Dim intColumna As Integer = 0
        For Each col In {New Object() {"codigo", "Código", 1, 0}, New Object() {"nombre", "Producto", 1, 0}, New Object() {"valor", "Valor", 4, 2}}
            intColumna += 1
            rs.AddNew(strTextos.Concat(strNumeros).ToArray(),
                      {"<Predeterminado>", col(0), col(1), "", "", "", "",
                       intColumna, 0, 0, 1, 0, col(2), If(col(3) > 0, 1, 0), col(3), 1, -1, If(col(2) = 4, 2, 0), 0, 0, 0, 0, 0, 0})
        Next
        rs.MoveFirst()
        Return rs
    End Function

    Private Function Ventas() As clsRecordset
        Dim rs As New clsRecordset
        rs.Fields.Append("codigo", DbType.String, 10)
        rs.Fields.Append("nombre", DbType.String, 40)
        rs.Fields.Append("valor", DbType.Decimal)
        rs.Open()
        rs.AddNew({"codigo", "nombre", "valor"}, {"A1", "Café", 1500D})
        rs.AddNew({"codigo", "nombre", "valor"}, {"B2", "Pan", 250.5D})
        rs.AddNew({"codigo", "nombre", "valor"}, {"C3", "Queso", 4200D})
        rs.MoveFirst()
        Return rs
    End Function

    ' The lookup asks for its data (1 = by the typed code); the host filters its table on it.
    Private Sub entCiudad_ConsultarEntidad(TipoDeConsulta As Integer) Handles entCiudad.ConsultarEntidad
        Dim rs As clsRecordset = Ciudades()
        If TipoDeConsulta = 1 AndAlso entCiudad.ID <> "" Then rs.Filter = "id = '" & entCiudad.ID.Replace("'", "''") & "'"
        entCiudad.AdoRecordset = rs
    End Sub

    Private Sub entCiudad_EntidadSeleccionada() Handles entCiudad.EntidadSeleccionada
        lblEstado.Text = "Ciudad: " & entCiudad.ID & " - " & entCiudad.Desc & " (rowid " & entCiudad.Rowid & ")"
    End Sub

    ' The lookup button asks for its list when clicked and reports the row the user picked.
    Private Sub cmdCiudades_Click() Handles cmdCiudades.Click
        cmdCiudades.AdoRecordset = Ciudades()
    End Sub

    Private Sub cmdCiudades_PostSet() Handles cmdCiudades.PostSet
        lblEstado.Text = "Elegida: " & cmdCiudades.Codigo & " - " & cmdCiudades.Descripcion
    End Sub

    ' The grid hands its layout to the host to keep (Salvar) and asks for it back (LeerYLlenarForma).
    Private Sub conVentas_Salvar() Handles conVentas.Salvar
        prvStrParametros = conVentas.ctlInfo.Parametro
    End Sub

    Private Sub conVentas_LeerYLlenarForma() Handles conVentas.LeerYLlenarForma
        conVentas.PubParametros = prvStrParametros
    End Sub
End Class
