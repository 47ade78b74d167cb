' Extends the True DBGrid with a context menu for filtering, grouping, export to Excel, RTF, HTML
' or PDF, print preview and printing, opened by right click or by holding the left button down.
' DataSourceExt binds the grid to a recordset's data view and keeps that view's currency manager,
' whose CurrentChanged handler copies each change of current row into the recordset's
' AbsolutePosition. Click and key handlers record in Friend fields which row the user aimed at,
' readable from the rest of the assembly.
Imports System.ComponentModel
Imports C1.Win.C1TrueDBGrid
Public Class RenvoZaTrueDBGrid
    Inherits C1TrueDBGrid

    ''' <summary>
    ''' ConfigurarStandar starts True, so OnInit applies the standard layout unless a caller sets it
    ''' False before the grid initializes. The menu is built once here and shared by right click and
    ''' long press.
    ''' </summary>
    Sub New()
        MyBase.New()
        Me.InitializeComponent()
        prvBlnConfigurarStandar = True
        CrearContextMenuStrip()
        Me.ContextMenuStrip = MenuStrip
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' Declared WithEvents so that assigning a new currency manager in DataSourceExt moves the
    ''' CurrentChanged handler to it.
    ''' </summary>
    Private WithEvents prvObjCurr As Windows.Forms.CurrencyManager
    Dim prvBlnConfigurarStandar As Boolean

    Dim MenuStrip As New ContextMenuStrip
    Dim prvDataSourceExt As New UnoEEDatos.clsRecordset
    <Browsable(False)>
    Property DataSourceExt() As UnoEEDatos.clsRecordset
        Get
            DataSourceExt = prvDataSourceExt
        End Get

        Set(ByVal value As UnoEEDatos.clsRecordset)

            ' Nothing is ignored and keeps the current recordset. The currency manager is only
            ' taken when the view has a table and the grid has a binding context, and Refresh
            ' makes bound controls reread the list.
            If Not value Is Nothing Then
                prvDataSourceExt = value
                MyBase.DataSource = prvDataSourceExt.pubOjbDtView
                If prvDataSourceExt.pubOjbDtView.Table IsNot Nothing Then
                    If BindingContext IsNot Nothing Then
                        prvObjCurr = (CType(BindingContext(prvDataSourceExt.pubOjbDtView), Windows.Forms.CurrencyManager))
                        prvObjCurr.Refresh()
                    End If
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Binds like the parameterless DataSourceExt but skips the Nothing check and the Refresh call.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property DataSourceExt(ByVal vBlnSinFormat As Boolean) As UnoEEDatos.clsRecordset
        Get
            DataSourceExt = prvDataSourceExt
        End Get

        Set(ByVal value As UnoEEDatos.clsRecordset)

            prvDataSourceExt = value
            MyBase.DataSource = prvDataSourceExt.pubOjbDtView

            If prvDataSourceExt.pubOjbDtView.Table IsNot Nothing Then
                If BindingContext IsNot Nothing Then
                    prvObjCurr = (CType(BindingContext(prvDataSourceExt.pubOjbDtView), Windows.Forms.CurrencyManager))
                End If
            End If

        End Set
    End Property

    Private prvHelpContextId As Integer
    Property HelpContextId() As Integer
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(ByVal Value As Integer)
            prvHelpContextId = Value
        End Set
    End Property

    Private prvEnumEstilo As clsGeneral.pubEnumEstilo
    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Estilo = prvEnumEstilo
        End Get
        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = Value
            EstiloControl(Me, Value)
        End Set
    End Property
#Region "Menu Contextual"

    ''' <summary>
    ''' Chooses the file filter, dialog title and export call in ExportarArchivo.
    ''' </summary>
    Private Enum prvEnumExportar As Short
        prvEnumExportarExcel = 1
        prvEnumExportarRTF = 2
        prvEnumExportarPDF = 3
        prvEnumExportarHTML = 4
    End Enum

    Private Sub MenuItemExpRTF_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ExportarArchivo(prvEnumExportar.prvEnumExportarRTF)
    End Sub

    Private Sub MenuItemExpHTML_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ExportarArchivo(prvEnumExportar.prvEnumExportarHTML)
    End Sub

    Private Sub MenuItemExpPDF_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ExportarArchivo(prvEnumExportar.prvEnumExportarPDF)
    End Sub

    Private Sub MenuItemExpExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ExportarArchivo(prvEnumExportar.prvEnumExportarExcel)
    End Sub

    Private Sub MenuItemExpVistaPrevia_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PrintInfo.PrintPreview()
    End Sub

    Private Sub MenuItemImprimir_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PrintInfo.PrintData()
    End Sub

    Private Sub MenuItemFiltro_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FilterBar = Not FilterBar
    End Sub

    ''' <summary>
    ''' Toggles grouping; any view other than GroupBy, not just Normal, switches to GroupBy.
    ''' </summary>
    Private Sub MenuItemAgupar_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If DataView = DataViewEnum.GroupBy Then
            DataView = DataViewEnum.Normal
        Else
            DataView = DataViewEnum.GroupBy
        End If
    End Sub

    Public Property ConfigurarStandar() As Boolean
        Get
            ConfigurarStandar = prvBlnConfigurarStandar
        End Get
        Set(ByVal Value As Boolean)
            prvBlnConfigurarStandar = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the context menu (right click or long press). Items appear in the order added, and the separators split filter
    ''' and group, export, and preview and print.
    ''' </summary>
    Private Sub CrearContextMenuStrip()
        '     20-01-2015
        Try
            Dim mnuFiltro As New ToolStripMenuItem("Filtrar")
            Dim mnuAgrupar As New ToolStripMenuItem("Agrupar")
            Dim mnuSeparador As New ToolStripSeparator
            Dim mnuSeparador2 As New ToolStripSeparator

            Dim mnuExportToExcel As New ToolStripMenuItem("Exportar a excel ...", My.Resources.Recursos.Excel)
            Dim mnuExportToRTF As New ToolStripMenuItem("Exportar a RTF ...", My.Resources.Recursos.Word)
            Dim mnuExportToPdf As New ToolStripMenuItem("Exportar a PDF ...", My.Resources.Recursos.pdf)
            Dim mnuExportToHtml As New ToolStripMenuItem("Exportar a HTML ...", My.Resources.Recursos.XML)
            Dim mnuVistaPrevia As New ToolStripMenuItem("Vista preliminar ...", My.Resources.Recursos.VistaPrevia)
            Dim mnuPrint As New ToolStripMenuItem("Imprimir ...", My.Resources.Recursos.Imprimir)

            With MenuStrip
                .Items.Add(mnuFiltro)
                .Items.Add(mnuAgrupar)
                .Items.Add(mnuSeparador)
                .Items.Add(mnuExportToExcel)
                .Items.Add(mnuExportToRTF)
                .Items.Add(mnuExportToHtml)
                .Items.Add(mnuExportToPdf)
                .Items.Add(mnuSeparador2)
                .Items.Add(mnuVistaPrevia)
                .Items.Add(mnuPrint)

            End With

            ' Handlers are attached with AddHandler because the items are local variables, which a
            ' Handles clause cannot reach.
            AddHandler mnuVistaPrevia.Click, AddressOf MenuItemExpVistaPrevia_Click
            AddHandler mnuPrint.Click, AddressOf MenuItemImprimir_Click
            AddHandler mnuFiltro.Click, AddressOf MenuItemFiltro_Click
            AddHandler mnuAgrupar.Click, AddressOf MenuItemAgupar_Click
            AddHandler mnuExportToExcel.Click, AddressOf MenuItemExpExcel_Click
            AddHandler mnuExportToRTF.Click, AddressOf MenuItemExpRTF_Click
            AddHandler mnuExportToPdf.Click, AddressOf MenuItemExpPDF_Click
            AddHandler mnuExportToHtml.Click, AddressOf MenuItemExpHTML_Click
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses one dialog per export; Cancel skips the export, and any error from the dialog or the
    ''' grid's export call is shown in a message box titled with the dialog title, after which
    ''' Finally disposes the dialog.
    ''' </summary>
    Private Sub ExportarArchivo(ByVal pvEnumExportar As prvEnumExportar)
        ' 20/01/2015 Se investigo y se llegó a esta solucion.
        Dim File As New SaveFileDialog
        Try
            With File
                Select Case pvEnumExportar
                    Case prvEnumExportar.prvEnumExportarExcel
                        .Filter = "Excel|*.xls"
                        .Title = "Exportar a excel"
                        If Not .ShowDialog() = DialogResult.Cancel Then
                            ExportToExcel(File.FileName)
                        End If

                    Case prvEnumExportar.prvEnumExportarHTML
                        .Filter = "HTML|*.html"
                        .Title = "Exportar a HTML"
                        If Not .ShowDialog() = DialogResult.Cancel Then
                            ExportToHTML(File.FileName)
                        End If

                    Case prvEnumExportar.prvEnumExportarPDF
                        .Filter = "PDF|*.pdf"
                        .Title = "Exportar a PDF"
                        If Not .ShowDialog() = DialogResult.Cancel Then
                            ExportToPDF(File.FileName)
                        End If

                    Case prvEnumExportar.prvEnumExportarRTF
                        .Filter = "RTF|*.rtf"
                        .Title = "Exportar a RTF"
                        If Not .ShowDialog() = DialogResult.Cancel Then
                            ExportToRTF(File.FileName)
                        End If

                End Select
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, File.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            File.Dispose()
        End Try
    End Sub
#End Region

#Region "Metodos Privados"
    Private Sub ConfigurarGrillaStandar70(ByVal grdGrilla As C1TrueDBGrid, Optional ByVal blnExtendRightColumn As Boolean = True, Optional ByVal blnPartialRightColumn As Boolean = True, Optional ByVal blnDeadAreaBackColor As Boolean = True, Optional ByVal blnAlternatingRowStyle As Boolean = True, Optional ByVal blnCambiarColumnBackColor As Boolean = True, Optional ByVal blnAllowColSelect As Boolean = False)

    End Sub
#End Region

#Region "Events"

    ''' <summary>
    ''' Holding the left button starts both timers: Timer1 opens the context menu when it fires and
    ''' Timer2 switches to the busy cursor. Presses at Y of 18 or less start nothing, e.g. Y = 10 is
    ''' ignored while Y = 40 starts them.
    ''' </summary>
    Private Sub RenvoZaTrueDBGrid_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left And e.Y > 18 Then
            Timer1.Enabled = True
            Timer2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Releasing the left button before Timer1 fires cancels the long press and restores the
    ''' cursor.
    ''' </summary>
    Private Sub RenvoZaTrueDBGrid_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Timer1.Enabled = False
            Timer2.Enabled = False
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Stops both timers first so the menu opens once per press, at the current mouse position
    ''' rather than the press point.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Cursor.Current = Cursors.Default
        Timer1.Enabled = False
        Timer2.Enabled = False
        MenuStrip.Show(Control.MousePosition)
    End Sub

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
        Cursor.Current = Cursors.AppStarting
    End Sub

    ''' <summary>
    ''' Uses the ConfigurarStandar value current when the grid raises OnInit; the False branch turns
    ''' off alternating row colours.
    ''' </summary>
    Private Sub RenvoZaTrueDBGrid_OnInit(ByVal sender As Object, ByVal e As EventArgs) Handles Me.OnInit

        If prvBlnConfigurarStandar Then
            ConfigurarGrillaStandar70(Me)
        Else
            MyBase.AlternatingRows = False
        End If
    End Sub

    ''' <summary>
    ''' Positions differ by one between the two: currency-manager Position 0, the first row, becomes
    ''' AbsolutePosition 1.
    ''' </summary>
    Private Sub objCurrMenager_currentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles prvObjCurr.CurrentChanged
        prvDataSourceExt.AbsolutePosition = prvObjCurr.Position + 1
    End Sub

    'pubIntDestinoRow se utiliza para almacenar el recordset referente a la row 
    '   hacia la que se debe retornar cuando Add New no se concreta.
    'pubBlnRowNothing se utiliza para gerendiar la situacion en la que se  
    '   intenta ingresar un nuevo registro sin antes apuntar a uno dado de alta 
    '   con anterioridad (o es la primera vez que el formulario se carga y el 
    '   funcionario ya intenta ingresar un nuevo recordset) en la grilla.
    Friend pubIntDestinoRow As Integer = -1
    ''' <summary>
    ''' Set by OnDBGridClick: True for a click that is not a mouse click or that lands outside any
    ''' row.
    ''' </summary>
    Friend pubBlnRowNothing As Boolean = False
    ''' <summary>
    ''' Set True by a click on a row; nothing in this class resets it to False.
    ''' </summary>
    Friend pubCambiarEOF As Boolean = False

    ''' <summary>
    ''' Overridable so derived grids can replace Delete; here it only calls the base grid's Delete.
    ''' </summary>
    Public Overridable Overloads Sub Delete()
        MyBase.Delete()
    End Sub

    ''' <summary>
    ''' On Error Resume Next makes any failing step, such as a column lookup for a point outside the
    ''' columns, fall through to the next line instead of raising.
    ''' </summary>
    Private Sub OnDBGridClick(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click
        On Error Resume Next
        Dim evento As MouseEventArgs = TryCast(e, MouseEventArgs)
        pubBlnRowNothing = IsNothing(evento)

        If IsNothing(evento) Then Exit Sub
        ' RowContaining gives -1 when the Y coordinate is not over a data row, e.g. a click below
        ' the last row, so pubIntDestinoRow then holds -1 and pubBlnRowNothing is True.
        Dim pvIntRow As Integer = RowContaining(evento.Y)
        pubIntDestinoRow = pvIntRow
        pubBlnRowNothing = (RowContaining(evento.Y) = -1)

        If Not pvIntRow < 0 Then
            pubCambiarEOF = True
        End If

        ' When the clicked column cannot take focus, the current row is moved to the clicked row
        ' directly, so such clicks still select a row.
        If Not Me.FocusedSplit.DisplayColumns(Me.Columns(Me.ColContaining(evento.X))).AllowFocus Then
            If Not pvIntRow < 0 Then
                Me.Row = pvIntRow
            End If
        End If
    End Sub

    Private Sub OnDBGridKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Records Row + 1 as the destination row, e.g. Row 4 stores 5.
        If e.KeyValue = Keys.Down Then pubIntDestinoRow = Me.Row + 1
    End Sub

#End Region
End Class
