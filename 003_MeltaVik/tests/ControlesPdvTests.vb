Imports System.Reflection
Imports MeltaVik
Imports UnoEEDatos

' Jobs 67-86: timer, pictures and photos, tool bars and menus, form bases, common dialogs, control
' arrays, and the touch POS controls.
Public Class ControlesPdvTests

#Region "Ayudas"
    ''' <summary>First control of type T under raiz (depth first) that meets cond.</summary>
    Private Shared Function Buscar(Of T As Control)(raiz As Control, Optional cond As Func(Of T, Boolean) = Nothing) As T
        ' Depth-first search: each child is tested before its own descendants, and Nothing comes
        ' back when no control matches.
        For Each hijo As Control In raiz.Controls
            If TypeOf hijo Is T AndAlso (cond Is Nothing OrElse cond(DirectCast(hijo, T))) Then Return DirectCast(hijo, T)
            Dim encontrado As T = Buscar(hijo, cond)
            If encontrado IsNot Nothing Then Return encontrado
        Next
        Return Nothing
    End Function

    ''' <summary>Raises what a user's press does on a control the library keeps private (OnMouseDown...).</summary>
    Private Shared Function Invocar(obj As Object, metodo As String, ParamArray args As Object()) As Object
        ' The argument types come from GetType on each argument, so no argument may be Nothing.
        Dim tipos = args.Select(Function(a) a.GetType()).ToArray()
        ' Picks the first method, public or not, whose name and parameter count match and whose
        ' parameter types (the element type for ByRef ones) accept each argument; First throws
        ' InvalidOperationException when none matches.
        Dim mi = obj.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).
            First(Function(m) m.Name = metodo AndAlso m.GetParameters().Length = args.Length AndAlso
                      m.GetParameters().Select(Function(p, i) If(p.ParameterType.IsByRef, p.ParameterType.GetElementType(), p.ParameterType).IsAssignableFrom(tipos(i))).All(Function(b) b))
        Return mi.Invoke(obj, args)
    End Function

    ''' <summary>
    ''' A single left click at (5, 5) with no wheel delta.
    ''' </summary>
    Private Shared Function Raton(Optional boton As MouseButtons = MouseButtons.Left) As MouseEventArgs
        Return New MouseEventArgs(boton, 1, 5, 5, 0)
    End Function

    ''' <summary>
    ''' Polls the condition every 10 ms while pumping messages, and gives up silently after ms
    ''' milliseconds (3000 by default); the caller asserts the result itself.
    ''' </summary>
    Private Shared Sub Esperar(cond As Func(Of Boolean), Optional ms As Integer = 3000)
        Dim fin As Date = Now.AddMilliseconds(ms)
        Do Until cond() OrElse Now > fin
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>A recordset with the given fields (types from the first row) and rows, as a host builds it.</summary>
    Private Shared Function Rs(campos As String, ParamArray filas As Object()()) As clsRecordset
        Dim rst As New clsRecordset()
        Dim nombres As String() = campos.Split(","c)
        For i As Integer = 0 To nombres.Length - 1
            Dim v As Object = filas(0)(i)
            ' Each column's DbType is taken from the first row's value, so filas needs at least
            ' one row; values of any other type, such as Color, get DbType.Object.
            Dim tipo As DbType = If(TypeOf v Is String, DbType.String, If(TypeOf v Is Integer, DbType.Int32, If(TypeOf v Is Short, DbType.Int16,
                If(TypeOf v Is Decimal, DbType.Decimal, If(TypeOf v Is Double, DbType.Double, If(TypeOf v Is Date, DbType.DateTime, If(TypeOf v Is Guid, DbType.Guid, DbType.Object)))))))
            rst.Fields.Append(nombres(i), tipo)
        Next
        rst.Open()
        For Each fila As Object() In filas
            rst.AddNew(nombres, fila)
        Next
        ' The cursor goes back to the first row so a consumer starts there.
        rst.MoveFirst()
        Return rst
    End Function

    ''' <summary>
    ''' Writes a blank PNG of the given size under a GUID name in the temp folder and returns its
    ''' path.
    ''' </summary>
    Private Shared Function ImagenTemporal(ancho As Integer, alto As Integer) As String
        Dim ruta As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".png")
        Using bmp As New Bitmap(ancho, alto)
            bmp.Save(ruta, Imaging.ImageFormat.Png)
        End Using
        Return ruta
    End Function

    ''' <summary>Answers the next file dialog: types the path and presses Open, or cancels when ruta is Nothing.</summary>
    Private Shared Function ElegirArchivo(ruta As String) As Timer
        ' The handler has to be armed before the dialog is shown, as each caller does; with ruta
        ' Nothing it closes the dialog, which the dialog treats as a cancel.
        Return AlAbrirDialogoArchivo(Sub(frm)
                                    If ruta Is Nothing Then frm.Close() : Return
                                    ' The editable ComboBox (exact type, DropDown style) is the
                                    ' file name box; the button whose text is "Open" without its
                                    ' accelerator "&" confirms.
                                    Buscar(Of ComboBox)(frm, Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = ruta
                                    Buscar(Of Button)(frm, Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                End Sub)
    End Function
#End Region

    ' Job 67
    <Fact>
    Public Sub Timer_DisparaYIntervaloCeroLoDetiene()
        Dim tmr As New UnoEETimerVb6(), n As Integer
        AddHandler tmr.Timer_vb6, Sub() n += 1
        ' Enabled goes on before Interval is set, so the ticks come from the 20 ms interval.
        tmr.Enabled = True
        tmr.Interval = 20
        Esperar(Function() n >= 2)
        Assert.True(n >= 2)
        ' Interval 0 stops the timer and reads back as 1.
        tmr.Interval = 0
        Assert.Equal(1, tmr.Interval)
        Assert.False(tmr.Enabled)
        ' Setting an Interval does not re-enable a timer that was switched off.
        tmr.Enabled = True
        tmr.Enabled = False
        tmr.Interval = 20
        Assert.False(tmr.Enabled)
    End Sub

    ' Job 68
    <Fact>
    Public Sub Imagen_VisorAjustaLaFotoYAbreElZoom()
        Dim pic As New UnoEEPictureBoxVb6 With {.Left = 10}, clics As Integer
        AddHandler pic.Click_vb6, Sub() clics += 1
        Mostrar(pic)
        ' Left 10 pixels reads as 150 twips, which holds at 96 DPI (10 × 1440 / 96).
        Assert.Equal(150.0!, pic.LeftVb6)
        ' OnClick is raised through reflection, as a real click would, and Click_vb6 must follow
        ' once.
        Invocar(pic, "OnClick", EventArgs.Empty)
        Assert.Equal(1, clics)

        Dim visor As New ctlImageViewerVb6 With {.Size = New Size(300, 200)}
        Dim frm As Form = Mostrar(visor)
        ' A 600 × 200 image in a 300 × 200 viewer is scaled by half to 300 × 100 and centred
        ' vertically, (200 − 100) / 2 = 50; the ranges allow one pixel of rounding.
        visor.Picture = New Bitmap(600, 200)
        Dim caja As UnoEEPictureBoxVb6 = Buscar(Of UnoEEPictureBoxVb6)(visor)
        Assert.Equal(300, caja.Width)
        Assert.InRange(caja.Height, 99, 101)
        Assert.InRange(caja.Top, 49, 51)
        ' A double click on the inner picture opens exactly one frmFotoZoom.
        Invocar(caja, "OnDoubleClick", EventArgs.Empty)
        Dim zoom As frmFotoZoom = System.Windows.Forms.Application.OpenForms.OfType(Of frmFotoZoom)().Single()
        Dim imgZoom As UnoEEPictureBoxVb6 = Buscar(Of UnoEEPictureBoxVb6)(zoom)
        Dim intAncho As Integer = imgZoom.Width
        ' "+" widens the zoomed picture by 5 percent, rounded by CInt.
        Invocar(zoom, "OnKeyPress", New KeyPressEventArgs("+"c))
        Assert.Equal(CInt(intAncho * 1.05), imgZoom.Width)
        zoom.Close()
        frm.Close()
    End Sub

    ' Job 69
    <Fact>
    Public Sub Foto_CargaGuardaYRestauraLaImagen()
        Dim foto As New ctlFotoVb6(), cambios As Integer, limpio As Boolean
        AddHandler foto.Change_vb6, Sub() cambios += 1
        AddHandler foto.LimpioControl, Sub() limpio = True
        Dim frm As Form = Mostrar(foto)
        foto.pubStrRutaFotoAlterna = ImagenTemporal(40, 30)
        ' Loading from the alternate path fills pubvarFoto with the file's bytes, sets
        ' publngFotoTamano to their count, and raises Change_vb6 once.
        foto.CargarRutaAlternaFoto()
        Dim bytes As Byte() = DirectCast(foto.pubvarFoto, Byte())
        Assert.Equal(bytes.Length, foto.publngFotoTamano)
        Assert.Equal(1, cambios)

        Dim otra As New ctlFotoVb6()
        frm.Controls.Add(otra)
        ' The second control is given the size and bytes of the first, and its viewer shows the 40
        ' × 30 image.
        otra.FotoDesdeParameter(foto.publngFotoTamano, foto.pubvarFoto)
        Assert.Equal(New Size(40, 30), Buscar(Of ctlImageViewerVb6)(otra).Picture.Size)
        ' Clearing raises LimpioControl and leaves pubvarFoto as "".
        foto.LimpiarControl()
        Assert.True(limpio)
        Assert.Equal("", foto.pubvarFoto)

        ' A file over 2.00 MB chosen with "..." is refused with a message.
        Dim grande As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".jpg")
        ' A VB array's bound is inclusive, so the file is one byte longer than the number written;
        ' the "2.00 MB" message is expected for it.
        IO.File.WriteAllBytes(grande, New Byte(2108054) {})
        Dim msgs As New List(Of String)
        CerrarMensaje(msgs)
        ' The dialog is armed before "..." is pressed, because pressing it opens the file dialog.
        ElegirArchivo(grande)
        Buscar(Of Button)(foto, Function(b) b.Text = "...").PerformClick()
        Assert.Contains("2.00 MB", msgs.Single())
        ' The refused file's path does not reach the control's text box.
        Assert.Equal("", Buscar(Of TextBox)(foto).Text)
        frm.Close()
        IO.File.Delete(grande)
    End Sub

    ' Job 70
    <Fact>
    Public Sub ImagenAmpliada_AjustaLaVentanaALaImagen()
        Dim ruta As String = ImagenTemporal(100, 50), tamano As Size, texto As String = ""
        ' The window's size and title are captured when it opens, and it is then closed so
        ' MostrarImagen can return.
        AlAbrir(Of ImagenAmpliada)(Sub(f)
                                       tamano = f.Size
                                       texto = f.Text
                                       f.Close()
                                   End Sub)
        Dim frm As New ImagenAmpliada()
        frm.MostrarImagen(ruta)
        ' A 100 × 50 image gives a 120 × 88 window, and the title ends with the image's file name.
        Assert.Equal(New Size(120, 88), tamano)
        Assert.EndsWith(IO.Path.GetFileName(ruta), texto)
        ' A path that does not exist throws FileNotFoundException.
        Assert.Throws(Of IO.FileNotFoundException)(Sub() frm.MostrarImagen("/no/existe.png"))
    End Sub

    ' Job 71
    <Fact>
    Public Sub Menu_ClicEnElementoDisparaClickVb6ConSuIndice()
        Dim barra As New UnoEEToolStripVb6(), menu As New UnoEEContexMenuStripVb6()
        ' Index 2 is what ClickArray_vb6 passes back; Caption is also expected to set Text, with
        ' the "&" kept.
        Dim item As New UnoEEToolStripMenuItemVb6 With {.Caption = "&Guardar", .Index = 2}
        Dim clics As Integer, indice As Integer = -1
        AddHandler item.Click_vb6, Sub() clics += 1
        AddHandler item.ClickArray_vb6, Sub(ByRef i As Integer) indice = i
        menu.Items.Add(item)
        ' A new UnoEEToolStripVb6 uses UnoeeToolstripRender as its renderer.
        Assert.IsType(Of UnoeeToolstripRender)(barra.Renderer)
        item.PerformClick()
        Assert.Equal(1, clics)
        Assert.Equal(2, indice)
        Assert.Equal("&Guardar", item.Text)
    End Sub

    ' Job 72 (issue 9)
    <Fact>
    Public Sub BarraActiveBar_BotonAgregadoDisparaToolClick()
        Dim bar As New UnoEEActiveBar2Vb6(), clics As New List(Of String), aperturas As Integer
        AddHandler bar.ToolClick_vb6, Sub(t) clics.Add(t.Name & "|" & t.Caption)
        AddHandler bar.BandOpen_vb6, Sub(b As Object, ByRef c As Object)
                                         aperturas += 1
                                         c.Value = True
                                     End Sub
        Dim frm As Form = Mostrar(bar)
        bar.AgregarBoton("btnGuardar", "Guardar")
        ' The third argument, 7, does not change the name and caption that ToolClick_vb6 reports.
        bar.AgregarBoton("btnSalir", "Salir", 7)
        bar.AgregarColgante("mnuArchivo", "Archivo")
        Dim tira As ToolStrip = Buscar(Of ToolStrip)(bar)
        ' A tool is found by its text on the first ToolStrip under the bar and clicked.
        Dim Pulsar = Sub(texto As String) tira.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = texto).PerformClick()
        Pulsar("Salir")
        Assert.Equal({"btnSalir|Salir"}, clics)
        ' A band raises BandOpen_vb6 first; a cancel is reset for the next open.
        Pulsar("Archivo")
        Assert.Equal(1, aperturas)
        Assert.Equal("mnuArchivo|Archivo", clics.Last())
        Assert.False(bar.pubObjCancelBandOpenEvent.Value)
        ' A missing parent band is reported in a message, not thrown.
        Dim msgs As New List(Of String)
        CerrarMensaje(msgs)
        ' The parent band "noExiste" was never added, so a single message is shown.
        bar.AgregarBoton("btnX", "X", , , "noExiste")
        Assert.Single(msgs)
        frm.Close()
    End Sub

    ' Job 73
    <Fact>
    Public Sub OutBar_EstiloSeConservaConSusPaginas()
        Dim ob As New UnoEEOutBarVb6()
        ob.Pages.Add(New C1.Win.C1Command.C1OutPage With {.Text = "Ventas"})
        ob.Pages.Add(New C1.Win.C1Command.C1OutPage With {.Text = "Compras"})
        ob.Estilo = clsGeneral.pubEnumEstilo.RenvoZa
        Assert.Equal(clsGeneral.pubEnumEstilo.RenvoZa, ob.Estilo)
        Assert.Equal(2, ob.Pages.Count)
    End Sub

    ' Job 74
    <Fact>
    Public Sub Forma_QueryUnloadCancelaElCierre()
        Dim frm As New UnoEEFormVb6(), cargas As Integer, descargada As Boolean, cancelar As Short = 1
        AddHandler frm.Load_vb6, Sub() cargas += 1
        ' c = 1 cancels the close; once cancelar is 0 the form unloads and Unload_vb6 runs.
        AddHandler frm.QueryUnload_vb6, Sub(ByRef c As Short, ByRef m As Short) c = cancelar
        AddHandler frm.Unload_vb6, Sub() descargada = True
        frm.ShowWithOutMDI(UnoEEFormVb6.FormShowConstants.vbModeless)
        frm.Close()
        ' The cancelled close leaves the form visible, and Load_vb6 ran only once across both
        ' closes.
        Assert.True(frm.Visible)
        cancelar = 0
        frm.Close()
        Assert.True(descargada)
        Assert.Equal(1, cargas)

        Dim msgs As New List(Of String)
        CerrarMensaje(msgs)
        ' 5 is not one of the FormShowConstants values, so a "no pertenece" message is shown.
        Call New UnoEEFormVb6().ShowWithOutMDI(CType(5, UnoEEFormVb6.FormShowConstants))
        Assert.Contains("no pertenece", msgs.Single())

        ' frmHerencia closes on Escape.
        Dim her As New frmHerencia()
        her.Show()
        ' Escape goes to ProcessCmdKey, which reports it handled and disposes the form.
        Assert.True(CBool(Invocar(her, "ProcessCmdKey", New Message(), Keys.Escape)))
        Assert.True(her.IsDisposed)
    End Sub

    ' Job 75
    <Fact>
    Public Sub DialogoComun_AbrirDevuelveArchivoYCancelarDaErrorCdlCancel()
        Dim dlg As New ctlCommonDialogVb6 With {.Filter = "Texto|*.txt"}
        Dim ruta As String = IO.Path.Combine(IO.Path.GetTempPath(), "a.txt")
        IO.File.WriteAllText(ruta, "x")
        ' The dialog is armed with an existing file before ShowOpen, which returns its full path
        ' in FileName.
        ElegirArchivo(ruta)
        dlg.ShowOpen()
        Assert.Equal(ruta, dlg.FileName)

        ' With CancelError, cancelling the open dialog raises the class's cdlCancel error; so does the save dialog, so the caller does not
        ' save, and so do the colour, font and print dialogs.
        dlg.CancelError = True
        ' Pulsar arms a handler for the next Form whose type name is "DialogForm" and clicks its
        ' button with the given text, the "&" removed.
        Dim Pulsar = Sub(strBoton As String) AlAbrir(Of Form)(Sub(frm) Buscar(Of Button)(frm, Function(b) b.Text.Replace("&", "") = strBoton).PerformClick(), Function(frm) frm.GetType().Name = "DialogForm")
        Dim CancelarArchivo As Action = Sub() ElegirArchivo(Nothing), CancelarDialogo As Action = Sub() Pulsar("Cancel")
        ' Each case pairs how to cancel with which dialog to show: file dialogs are cancelled by
        ' closing them, the colour, font and print dialogs by their Cancel button.
        For Each caso In New(Cancelar As Action, Abrir As Action)() {(CancelarArchivo, AddressOf dlg.ShowOpen), (CancelarArchivo, AddressOf dlg.ShowSave),
                                                                        (CancelarDialogo, AddressOf dlg.ShowColor), (CancelarDialogo, AddressOf dlg.ShowFont), (CancelarDialogo, AddressOf dlg.ShowPrinter)}
            Dim intError As Integer = 0
            caso.Cancelar()
            Try
                caso.Abrir()
            Catch ex As Exception
                ' Err.Number is the VB error number carried by the exception; it stays 0 when
                ' nothing is thrown, which would fail the check.
                intError = Err.Number
            End Try
            Assert.Equal(CInt(ctlCommonDialogVb6.ErrorConstants.cdlCancel), intError)
        Next
        dlg.CancelError = False
        ' Without CancelError, a cancelled open returns normally with an empty FileName.
        ElegirArchivo(Nothing)
        dlg.ShowOpen()
        Assert.Equal("", dlg.FileName)

        ' The colour dialog opens on the stored Color (pressing OK keeps it), and a cancel leaves Color as it was.
        dlg.Color = 255
        ' OK in the colour dialog keeps the colour it opened with, 255.
        Pulsar("OK")
        dlg.ShowColor()
        Assert.Equal(255L, dlg.Color)
        dlg.Color = &HFF00
        ' A cancel leaves Color at &HFF00.
        Pulsar("Cancel")
        dlg.ShowColor()
        Assert.Equal(CLng(&HFF00), dlg.Color)
        ' So does a cancelled font dialog with the font names and sizes.
        dlg.FontName = "Prueba"
        dlg.FontSize = 14
        ' A cancelled font dialog leaves FontName "Prueba" and FontSize 14.
        Pulsar("Cancel")
        dlg.ShowFont()
        Assert.Equal("Prueba", dlg.FontName)
        Assert.Equal(14.0F, dlg.FontSize)
        ' The font dialog opens on the stored font, and the strikeout and underline the user ticks are read back.
        dlg.FontName = "DejaVu Sans"
        dlg.FontBold = True
        ' A real click ticks Strikethrough and Underlined before OK, and the size (14), name and
        ' bold set before are read back with them.
        AlAbrir(Of Form)(Sub(frm)
                             For Each strCaja In {"Strikethrough", "Underlined"}
                                 RatonReal(Buscar(Of CheckBox)(frm, Function(c) c.Text = strCaja), 5, 5, True, MouseButtons.Left, True)
                             Next
                             Buscar(Of Button)(frm, Function(b) b.Text = "OK").PerformClick()
                         End Sub, Function(frm) frm.GetType().Name = "DialogForm")
        dlg.ShowFont()
        Assert.Equal(("DejaVu Sans", 14.0F, True, True, True), (dlg.FontName, dlg.FontSize, dlg.FontBold, dlg.FontStrikeThru, dlg.FontUnderLine))
    End Sub

    ' Job 76
    <Fact>
    Public Sub ArregloControles_BuscaPorIndiceDelElemento()
        Dim arr As New ctlArrayObjectVb6()
        Dim b0 As New UnoEELabelVb6 With {.Index = 0}, b2 As New UnoEELabelVb6 With {.Index = 2}
        ' Elements are found by their Index property, not their position: item(2) is b2 and
        ' item(1) is Nothing.
        arr.ElementsList = New List(Of Object) From {b0, b2}
        Assert.Same(b2, arr.item(2))
        Assert.Same(b0, arr(0))
        Assert.Null(arr.item(1))
        ' With two elements UBoundVb6 reads 1.
        Assert.Equal(1, arr.UBoundVb6)
        ' SetTypeElements on an array with no elements throws.
        Assert.Throws(Of InvalidOperationException)(Sub() Call New ctlArrayObjectVb6().SetTypeElements())

        Dim tt As New UnoEEToolTip()
        tt.EstablecerToolTip(b0, "Guardar", "Ayuda", ToolTipIcon.Error, True)
        ' The basic call comes last, so the icon reads Info and IsBalloon False, while b0 keeps
        ' its text "Guardar".
        tt.EstablecerToolTipBasico(b2, "Salir", "Ayuda")
        Assert.Equal("Guardar", tt.GetToolTip(b0))
        Assert.Equal(ToolTipIcon.Info, tt.ToolTipIcon)
        Assert.False(tt.IsBalloon)
    End Sub

    ' Job 77
    <Fact>
    Public Sub Tunel_ClicSeReenviaSoloHabilitado()
        Dim tunel As New ctlTunelVb6(), clics As Integer
        AddHandler tunel.Click_vb6, Sub() clics += 1
        Dim frm As Form = Mostrar(tunel)
        Dim boton As Button = Buscar(Of Button)(tunel)
        boton.PerformClick()
        ' Once the tunnel is disabled the inner button's click is not passed on, so the count
        ' stays 1.
        tunel.Enabled = False
        boton.PerformClick()
        Assert.Equal(1, clics)
        frm.Close()
    End Sub

    ' Job 78
    <Fact>
    Public Sub KDS_PreparaDescripcionesYColoreaPorTiempo()
        Dim kds As New ctlGridKDS()
        Dim frm As Form = Mostrar(kds, 400, 700)
        Dim hace As Date = Now.AddHours(-1)
        ' Quantity 2 with 0 decimals; the second row (tipo_linea 3, tipo_item 4) is drawn as an
        ' extra on the first.
        kds.pubRstInfoComanda = Rs("f_descripcion,f_cantidad,f_decimales_um,f_tipo_linea,f_tipo_item,f_ts_inicio_prepa",
                                   New Object() {"Hamburguesa", 2D, 0, 0, 1, hace},
                                   New Object() {"Queso", 2D, 0, 3, 4, hace})
        kds.AsignarTamano(ctlGridKDS.pubEnumSize.Normal)
        ' Start 30 minutes ago and suggested time 10 minutes ago put the ticket past its times,
        ' and the last colour of the three, Red, is expected as the background.
        kds.pubDtmTiempoInicio = Now.AddMinutes(-30)
        kds.pubDtmTiempoSugerido = Now.AddMinutes(-10)
        kds.pubIntTiempoAlerta = 300
        kds.pubIntTiempoAlertaPostFinal = 120
        kds.InicializarControl(270, ctlGridKDS.pubEnumColorAdicionesModif.Azul, ctlGridKDS.pubEnumColorAdicionesModif.Rojo,
                               Color.Yellow, Color.Orange, Color.Red, Color.Empty)
        Assert.Equal("2   Hamburguesa", kds.grdComanda.Rows(0).Cells(1).Value)
        Assert.Equal("    Extra Queso X 2", kds.grdComanda.Rows(1).Cells(1).Value)
        Assert.Equal(Color.Red, kds.grdComanda.BackgroundColor)
        ' Job 78: the same ticket gives the same size on every call.
        kds.pubIntAnchoGrid = 270
        ' calcularTamano gives the same number when called twice on the same ticket.
        Assert.Equal(kds.calcularTamano(), kds.calcularTamano())
        ' A description column of zero width gives 0.
        kds.pubIntAnchoGrid = 30
        Assert.Equal(0, kds.calcularTamano())
        frm.Close()
    End Sub

    ' Job 79
    <Fact>
    Public Sub Matriz_QuinceItemsEnDosPaginas()
        Dim m As New ctlGridMatriz()
        Dim frm As Form = Mostrar(m, 300, 400)
        ' 3 columns by 4 rows show 12 items, so 15 items need a second page.
        m.VisibilidadColumnas = 3
        m.VisibilidadFilas = 4
        Dim elegido As String = ""
        For i As Integer = 1 To 15
            Dim item As New ctlItemMatriz With {.Texto = "P" & i, .Name = "P" & i}
            AddHandler item.Seleccionado, Sub(it) elegido = it.Texto
            m.agregarItem(item)
        Next
        ' Pumps messages so the items are laid out before they are counted.
        System.Windows.Forms.Application.DoEvents()
        Dim area As Control = m.pubPnlItems.Parent
        ' An item counts as visible when it lies wholly inside the parent area, with 2 pixels of
        ' slack at the bottom.
        Dim Visibles = Function() m.pubPnlItems.Controls.Cast(Of Control)().Count(Function(c) m.pubPnlItems.Top + c.Top >= 0 AndAlso m.pubPnlItems.Top + c.Bottom <= area.Height + 2)
        Assert.Equal(12, Visibles())
        ' At the first page there is nothing above, so ScrollUP returns False.
        Assert.False(m.ScrollUP())
        m.ScrollDown()
        ' After one ScrollDown the fifteenth item (index 14) is at or below the top edge.
        Assert.True(m.pubPnlItems.Top + m.pubPnlItems.Controls(14).Top >= 0)
        ' Index 13 is "P14", and RealizarClick raises Seleccionado with it.
        DirectCast(m.pubPnlItems.Controls(13), ctlItemMatriz).RealizarClick()
        Assert.Equal("P14", elegido)
        ' A shortcut of the form's menu works while an item has the focus.
        Assert.True(AtajoDeMenu(m.pubPnlItems.Controls(13)))
    End Sub

    ' Job 80
    <Fact>
    Public Sub Tiquete_AgregaYEliminaFilas()
        Dim t As New ctlGridTiquete(), g1 As Guid = Guid.NewGuid(), g2 As Guid = Guid.NewGuid()
        Dim frm As Form = Mostrar(t)
        t.AddFila("Café", "x2", "$5,000", g1, 5000, 0)
        t.AddFila("Pan", "x1", "$2,000", g2, 2000, 0)
        ' The default indexer gives a line, and ItemGUID is the Guid it was added with.
        Assert.Equal(g2, t(1).ItemGUID)
        t.EliminarUltimaFila()
        t.EliminarUltimaFila()
        ' A third removal from a ticket that is already empty throws ArgumentOutOfRangeException.
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() t.EliminarUltimaFila())
        ' A ticket emptied line by line takes new lines again.
        t.AddFila("Té", "x1", "$1,000", g1, 1000, 0)
        Assert.Equal(g1, t(0).ItemGUID)

        ' The lite ticket ignores a removal on an empty list and shows only the last records that fit.
        Dim l As New ctlGridTiqueteLite()
        frm.Controls.Add(l)
        ' A removal on an empty lite ticket does nothing and raises nothing.
        l.EliminarUltimaFila()
        Dim filas As New List(Of Object())
        For i As Integer = 1 To 12
            filas.Add(New Object() {"Item " & i, 1000D * i, 0D, Guid.NewGuid()})
        Next
        l.AddFilas(Rs("f_desc,f_valor,f_egreso,f_guid", filas.ToArray()), "f_desc", "f_valor", "f_valor", "f_egreso", "f_guid")
        Dim tabla As Control = Buscar(Of ctlItemTiquete)(l).Parent
        ' The lite ticket creates only as many line controls as rows fit, the table's parent
        ' height over AltoFilas, while FilasCant still counts all 12 records.
        Assert.Equal(CInt(tabla.Parent.Height / l.AltoFilas), tabla.Controls.Count)
        Assert.Equal(12, l.FilasCant)
        ' The last line control shows the last record, "Item 12".
        Assert.Equal("Item 12", Buscar(Of Label)(DirectCast(tabla.Controls(tabla.Controls.Count - 1), Control), Function(x) x.Text.StartsWith("Item")).Text)
        ' A shortcut of the form's menu works while a line has the focus.
        Assert.True(AtajoDeMenu(t(0)))
    End Sub

    ' Job 80: item lines show their quantity with its decimals; payment lines added to a window of
    ' 4 that shows 3 item lines rebuild it; a payment line keeps its outflow.
    <Fact>
    Public Sub TiqueteLite_LineasDeItemYLuegoDePago()
        Dim l As New ctlGridTiqueteLite With {.Size = New Size(245, 200), .pubStrFormatoCantidad = "#,##0", .pubStrformatoUnidad = "$#,##0", .pubStrformatoTotal = "$#,##0"}
        Dim frm As Form = Mostrar(l)
        Dim items As New List(Of Object())
        For i As Integer = 1 To 3
            ' Quantity 1.5 with 2 decimals comes out as "1.50" despite the "#,##0" quantity
            ' format.
            items.Add(New Object() {"Item " & i, 4000D, 6000D, 0D, Guid.NewGuid(), 1.5D, 0D, 0D, 0D, 2})
        Next
        l.AddFilas(Rs("f_desc,f_precio,f_valor,f_egreso,f_guid,f_cant1,f_cant2,f_dcto,f_imp,f_decimales", items.ToArray()),
                   "f_desc", "f_precio", "f_valor", "f_egreso", "f_guid", "f_cant1", "f_cant2", "f_dcto", "f_imp", "f_decimales", ctlGridTiqueteLite.pubEnumTipoItem.Item)
        Assert.Equal("1.50 x $4,000", Buscar(Of Label)(l(0), Function(x) x.Text.Contains(" x ")).Text.Trim())
        ' The two payment lines rebuild the window of shown lines, which then holds five line
        ' controls.
        l.AddFilas(Rs("f_desc,f_valor,f_egreso,f_guid", New Object() {"Efectivo", 20000D, 0D, Guid.NewGuid()}, New Object() {"Cambio", 0D, 500D, Guid.NewGuid()}),
                   "f_desc", "f_valor", "f_valor", "f_egreso", "f_guid")
        Assert.Equal(5, Buscar(Of ctlItemTiquete)(l).Parent.Controls.Count)
        ' The change line keeps its outflow of 500.
        Assert.Equal(500D, l(4).pubDecValorEgreso)
        frm.Close()
    End Sub

    ' Job 80: a cleared ticket passes Down on its only line to the host, as a fresh one does.
    <Fact>
    Public Sub Tiquete_LimpiarYAbajoEnLaUltimaFilaDaKeyUp()
        Dim t As New ctlGridTiquete(), teclas As Integer
        AddHandler t.KeyUp, Sub() teclas += 1
        Dim frm As Form = Mostrar(t)
        For i As Integer = 1 To 3
            t.AddFila("Item " & i, "x1", "$1,000", Guid.NewGuid(), 1000, 0)
        Next
        ' After clearing, the ticket takes one new line, and Down on that only line has to reach
        ' the host's KeyUp as on a fresh ticket.
        t.LimpiarGridTiquete()
        t.AddFila("Café", "x1", "$5,000", Guid.NewGuid(), 5000, 0)
        Invocar(t(0), "ProcessCmdKey", New Message(), Keys.Down)
        Assert.Equal(1, teclas)
        frm.Close()
    End Sub

    ' Job 81
    <Fact>
    Public Sub MapaMesas_ColoreaYClicEnMesaDaSuRegistro()
        Dim mapa As New ctlMapaMesas With {.Size = New Size(400, 300)}
        Dim frm As Form = Mostrar(mapa)
        Dim filas As New List(Of Object())
        For i As Integer = 1 To 4
            ' Tables are spaced by 0.2 of the width; table 4 has type 2 (a decoration), and table
            ' 2 is red while the rest are green.
            filas.Add(New Object() {"M" & i, CShort(If(i = 4, 2, 1)), "Mesa " & i, 0.2 * (i - 1), 0.1, 0.2, 0.15, DBNull.Value, If(i = 2, Color.Red, Color.Green)})
        Next
        Dim rst As clsRecordset = Rs("f_id,f_tipo,f_etiqueta,f_posicion_x,f_posicion_y,f_tam_alto,f_tam_ancho,f_icono,f_color", filas.ToArray())
        mapa.DataSourceExt = rst
        ' The colour column is named after the recordset is bound, and the first three tables
        ' still show Green, Red, Green.
        mapa.DefinicionColumnas.ColumnaColor = "f_color"
        Dim mesas = Buscar(Of Panel)(mapa, Function(p) p.Controls.OfType(Of ctlMapaMesaItem).Any()).Controls.OfType(Of ctlMapaMesaItem).ToList()
        Assert.Equal({Color.Green, Color.Red, Color.Green}, mesas.Take(3).Select(Function(x) x.ColorEstado))
        Dim clicEn As String = ""
        ' The handler reads f_id from the recordset, so each click has to move its cursor to the
        ' clicked table's row.
        AddHandler mapa.ItemClick, Sub(it, e) clicEn &= it.Text & "/" & rst.Fields("f_id").Value & " "
        ' A quick tap with the real pointer on table i's caption, each at its own spot (Mono makes two
        ' presses on one spot within the double-click time a double click, even on two windows), and
        ' the colour on screen of a table's top edge, where its status bar is.
        Dim Tocar = Sub(i As Integer)
                        ' Each tap lands at a different x offset so two taps are not taken for a
                        ' double click.
                        Dim lbl = Buscar(Of Label)(mesas(i), Function(x) x.Text = mesas(i).Text)
                        RatonReal(lbl, 10 + 10 * i, lbl.Height \ 2, True, MouseButtons.Left, True)
                    End Sub
        Dim Borde = Function(mesa As ctlMapaMesaItem)
                        Using bmp As New Bitmap(1, 1), gr = Graphics.FromImage(bmp)
                            ' One pixel is copied from the screen at the middle of the table's top
                            ' edge, where its status bar is drawn.
                            gr.CopyFromScreen(mesa.PointToScreen(New Point(mesa.Width \ 2, 0)), Point.Empty, New Size(1, 1))
                            Return bmp.GetPixel(0, 0).ToArgb()
                        End Using
                    End Function
        Tocar(1)
        Tocar(0)
        ' Tapping table 2 and then table 1 reports each table with its own row.
        Assert.Equal("Mesa 2/M2 Mesa 1/M1 ", clicEn)
        ' Only the focused table shows its single-line frame.
        Assert.Equal({Color.Black.ToArgb(), Color.Red.ToArgb()}, {Borde(mesas(0)), Borde(mesas(1))})
        ' A decoration (f_tipo 2) raises no ItemClick.
        clicEn = ""
        Tocar(3)
        Assert.Equal("", clicEn)
        ' A recordset bound again adds one table per AddNew.
        mapa.DataSourceExt = rst
        rst.AddNew("f_id,f_tipo,f_etiqueta,f_posicion_x,f_posicion_y,f_tam_alto,f_tam_ancho,f_icono,f_color".Split(","c), {"M5", CShort(1), "Mesa 5", 0.8, 0.1, 0.2, 0.15, DBNull.Value, Color.Green})
        Assert.Single(mapa.Controls.Find("M5", True))
        frm.Close()
    End Sub

    ' Job 82
    <Fact>
    Public Sub TiqueteSplit_TotalFormateadoYClicMarcaLaFila()
        Dim sp As New ctlTiqueteSplit With {.pubStrFormatoCompraVenta = "#,##0", .pubStrSimboloMoneda = "$"}
        Dim frm As Form = Mostrar(sp, 400, 600)
        sp.pubDecValorCuenta = 25000
        ' The total label reads "TOTAL", ten spaces, the currency symbol and 25000 formatted with
        ' "#,##0".
        Assert.NotNull(Buscar(Of Label)(sp, Function(x) x.Text = "TOTAL" & Space(10) & "$" & Format(25000, "#,##0")))
        Dim rst As clsRecordset = Rs("f_item_resumen,f_cant_base,f_decimales_um,f_tipo_linea,f_tipo_item,f_precio_uni,f_valor,f_ind_split,f_seleccionado",
                                     New Object() {"Café", 1D, 0, 0, 1, 0D, 5000D, 0, 0},
                                     New Object() {"Pan", 2D, 0, 0, 1, 0D, 4000D, 0, 0})
        sp.pubRstDatos = rst
        sp.MostrarCheck(True, ctlTiqueteSplit.pubEnumFooterVisible.footerMover)
        Dim grd As DataGridView = Buscar(Of DataGridView)(sp)
        ' Column 1 of row 1 is clicked at (5, 5) with the left button.
        Invocar(grd, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(1, 1, 5, 5, Raton()))
        ' Only the clicked row, the second, is marked in f_seleccionado, and one normal row is
        ' counted.
        Assert.Equal({0, 1}, {CInt(rst.GetField(0, "f_seleccionado")), CInt(rst.GetField(1, "f_seleccionado"))})
        Assert.Equal(1, sp.pubIntContadorFilasNormales)
        frm.Close()
    End Sub

    ' Job 83: a tap on A types A into the focused box; the close key tells the container, unless hidden.
    <Fact>
    Public Sub TecladoAlfabetico_CierreAvisaAlContenedorSalvoOculto()
        Dim tec As New ctlTecladoAlfabetico With {.Dock = DockStyle.Bottom, .Height = 250}, cierres As Integer
        AddHandler tec.CerrarContenedor, Sub() cierres += 1
        Dim frm As Form = Mostrar(tec, 800, 400)
        Dim txt As New TextBox With {.Dock = DockStyle.Top}
        frm.Controls.Add(txt)
        txt.Focus()
        ' Keys are found by Tag, which holds the numeric value of the pubEnumTeclasDisponibles
        ' member.
        Dim Tecla = Function(t As pubEnumTeclasDisponibles) Buscar(Of UnoEELabel)(tec, Function(x) x.Tag IsNot Nothing AndAlso CStr(x.Tag) = CStr(CInt(t)))
        ' Pressing the A key types into the text box that has the focus; DoEvents lets the typed
        ' key arrive before the check.
        Invocar(Tecla(pubEnumTeclasDisponibles.LETRA_A), "OnMouseDown", Raton())
        System.Windows.Forms.Application.DoEvents()
        Assert.Equal("A", txt.Text.ToUpper())
        ' The close key raises CerrarContenedor once.
        Invocar(Tecla(pubEnumTeclasDisponibles.OPERACION_CERRAR), "OnMouseDown", Raton())
        Assert.Equal(1, cierres)
        tec.OcultarCierre = True
        ' With OcultarCierre the close key is disabled.
        Assert.False(Tecla(pubEnumTeclasDisponibles.OPERACION_CERRAR).Enabled)
        ' The keyboard's timers are stopped before the form closes.
        tec.FinalizarTimers()
        frm.Close()
    End Sub

    ' Job 84
    <Fact>
    Public Sub TecladoNumerico_TeclaInformaSuDigito()
        Dim tec As New ctlTecladoNumerico(), teclas As New List(Of String)
        AddHandler tec.EventoTeclaNumerica, Sub(t) teclas.Add(t)
        Dim frm As Form = Mostrar(tec)
        Dim Tecla = Function(t As pubEnumTeclasDisponibles) Buscar(Of Control)(tec, Function(x) x.Tag IsNot Nothing AndAlso CStr(x.Tag) = CStr(CInt(t)))
        Invocar(Tecla(pubEnumTeclasDisponibles.DIGITO_7), "OnMouseDown", Raton())
        Invocar(Tecla(pubEnumTeclasDisponibles.DIGITO_5), "OnMouseDown", Raton())
        Invocar(Tecla(pubEnumTeclasDisponibles.OPERACION_BORRAR), "OnMouseDown", Raton())
        ' Each key reports its text: digits as the digit, the erase key as "BACKSPACE".
        Assert.Equal({"7", "5", "BACKSPACE"}, teclas)
        frm.Close()
    End Sub

    ' Job 85
    <Fact>
    Public Sub ScrollPDV_BajaUnaFilaDelGrid()
        Dim pdv As New ctlVScrollPDV(), m As New ctlGridMatriz With {.Size = New Size(300, 400), .Left = 100}
        Dim frm As Form = Mostrar(pdv, 500, 500)
        frm.Controls.Add(m)
        For i As Integer = 1 To 15
            m.agregarItem(New ctlItemMatriz With {.Texto = "P" & i, .Name = "P" & i})
        Next
        Dim abajo As Button = Buscar(Of Button)(pdv, Function(b) b.Name = "btnDown")
        ' With no pubCtlControl set, down moves nothing.
        abajo.PerformClick()
        Assert.Equal(0, m.pubPnlItems.Top)
        pdv.pubCtlControl = m
        abajo.PerformClick()
        ' Once the grid is linked, down scrolls its items up, so their panel's Top turns negative.
        Assert.True(m.pubPnlItems.Top < 0)
        ' Down reached the last page: up brings back the first, and down works again.
        Buscar(Of Button)(pdv, Function(b) b.Name = "btnUp").PerformClick()
        Assert.Equal(0, m.pubPnlItems.Top)
        Assert.True(abajo.Enabled)
        frm.Close()
    End Sub

    ' Job 85: down and up scroll a lite ticket whose last shown line is cut off.
    <Fact>
    Public Sub ScrollPDV_BajaYSubeElTiqueteLite()
        Dim pdv As New ctlVScrollPDV(), l As New ctlGridTiqueteLite With {.Size = New Size(245, 130), .Left = 100}
        Dim frm As Form = Mostrar(pdv, 500, 500)
        frm.Controls.Add(l)
        Dim filas As New List(Of Object())
        For i As Integer = 1 To 5
            filas.Add(New Object() {"Item " & i, 1000D, 0D, Guid.NewGuid()})
        Next
        l.AddFilas(Rs("f_desc,f_valor,f_egreso,f_guid", filas.ToArray()), "f_desc", "f_valor", "f_valor", "f_egreso", "f_guid")
        Dim tabla As Control = Buscar(Of ctlItemTiquete)(l).Parent
        pdv.pubCtlControl = l
        ' With 5 lines in a 130-pixel ticket the last shown line is cut off, and down moves the
        ' table by 20 pixels; up brings it back to 0.
        Buscar(Of Button)(pdv, Function(b) b.Name = "btnDown").PerformClick()
        Assert.Equal(-20, tabla.Top)
        Buscar(Of Button)(pdv, Function(b) b.Name = "btnUp").PerformClick()
        Assert.Equal(0, tabla.Top)
        frm.Close()
    End Sub

    ' Job 85: once down has moved a data grid, up moves it back.
    <Fact>
    Public Sub ScrollPDV_BajaYSubeElDataGrid()
        Dim pdv As New ctlVScrollPDV(), g As New UnoeeDataGridView With {.Size = New Size(200, 100), .Left = 100}
        Dim frm As Form = Mostrar(pdv, 500, 500)
        frm.Controls.Add(g)
        g.DataSourceExt = Rs("f_n", Enumerable.Range(1, 8).Select(Function(n) New Object() {n}).ToArray())
        pdv.pubCtlControl = g
        Dim abajo As Button = Buscar(Of Button)(pdv, Function(b) b.Name = "btnDown")
        ' Two downs make row 2 the first shown and one up makes it row 1, so the grid moves by one
        ' row each time.
        abajo.PerformClick()
        abajo.PerformClick()
        Assert.Equal(2, g.FirstDisplayedScrollingRowIndex)
        Buscar(Of Button)(pdv, Function(b) b.Name = "btnUp").PerformClick()
        Assert.Equal(1, g.FirstDisplayedScrollingRowIndex)
        frm.Close()
    End Sub

    ' Job 86
    <Fact>
    Public Sub ImageSlider_FlechasOcultasAunConElRatonEncima()
        Dim slider As New DevExpress.XtraEditors.Controls.ImageSlider With {.Size = New Size(100, 60), .BackColor = Color.White}
        Dim frm As Form = Mostrar(slider)
        ' The mouse entering is raised so the slider draws its arrows.
        Invocar(slider, "OnMouseEnter", EventArgs.Empty)
        Dim Pixel = Function()
                        Using bmp As New Bitmap(100, 60)
                            slider.DrawToBitmap(bmp, New Rectangle(0, 0, 100, 60))
                            ' The pixel at (8, 30) is on the left arrow; without the custom view
                            ' info it is not white.
                            Return bmp.GetPixel(8, 30).ToArgb()
                        End Using
                    End Function
        Assert.NotEqual(Color.White.ToArgb(), Pixel())
        ' With CustomImageSlider as view info the arrows stay hidden even with the mouse over the
        ' slider, and the pixel is white.
        slider.ViewInfo = New CustomImageSlider(slider)
        Assert.Equal(Color.White.ToArgb(), Pixel())
        frm.Close()
    End Sub
End Class
