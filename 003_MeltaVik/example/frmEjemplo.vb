Imports MeltaVik
Imports UnoEEDatos

''' <summary>
''' What a host does: creates the library's controls, fills the recordsets they ask for and reads
''' their values.
''' </summary>
Public Class frmEjemplo
    Inherits Form

    Private WithEvents entCiudad As New ctlEntidad
    Private WithEvents cmdCiudades As New cmdConsulta
    Private ReadOnly dinValor As New ctlDinero
    Private ReadOnly lblEstado As New Label

    Public Sub New()
        Text = "MeltaVik - ejemplo"
        Width = 760 : Height = 520
        dinValor.Format = "#,##0.00"
        dinValor.Value = 1234.5D
        dinValor.SetBounds(12, 12, 160, 24)
        entCiudad.SetBounds(12, 48, 460, 26)
        cmdCiudades.SetBounds(480, 48, 120, 26)
        cmdCiudades.Text = "Ciudades..."
        lblEstado.SetBounds(12, 84, 700, 24)
        Controls.AddRange(New Control() {dinValor, entCiudad, cmdCiudades, lblEstado})
    End Sub

    ''' <summary>A small table of cities, as a host would read it from its database.</summary>
    Private Function Ciudades() As clsRecordset
        Dim rs As New clsRecordset
        rs.Fields.Append("rowid", DbType.Int32, 4)
        rs.Fields.Append("id", DbType.String, 10)
        rs.Fields.Append("descripcion", DbType.String, 40)
        rs.Open()
        For Each fila In {New Object() {7, "01", "Bogotá"}, New Object() {8, "02", "Medellín"}, New Object() {9, "03", "Cali"}}
            rs.AddNew()
            rs.Fields("rowid").Value = fila(0)
            rs.Fields("id").Value = fila(1)
            rs.Fields("descripcion").Value = fila(2)
            rs.Update()
        Next
        Return rs
    End Function

    ' The lookup asks for its data: 1 = by code, 2 = by description; the host filters on what was typed.
    Private Sub entCiudad_ConsultarEntidad(TipoDeConsulta As Integer) Handles entCiudad.ConsultarEntidad
        Dim rs As clsRecordset = Ciudades()
        If TipoDeConsulta = 1 AndAlso entCiudad.ID <> "" Then rs.Filter = "id = '" & entCiudad.ID.Replace("'", "''") & "'"
        entCiudad.AdoRecordset = rs
    End Sub

    Private Sub entCiudad_EntidadSeleccionada() Handles entCiudad.EntidadSeleccionada
        lblEstado.Text = "Ciudad: " & entCiudad.ID & " - " & entCiudad.Desc & " (rowid " & entCiudad.Rowid & ")"
    End Sub

    Private Sub cmdCiudades_Click() Handles cmdCiudades.Click
        cmdCiudades.AdoRecordset = Ciudades()
    End Sub

    Private Sub cmdCiudades_PostSet() Handles cmdCiudades.PostSet
        lblEstado.Text = "Elegida: " & cmdCiudades.Codigo & " - " & cmdCiudades.Descripcion
    End Sub
End Class
