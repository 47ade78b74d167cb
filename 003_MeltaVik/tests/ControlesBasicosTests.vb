Imports MeltaVik
Imports UnoEEDatos

' Jobs 55-66: text boxes, labels, buttons, checks, lists, dates, containers, tabs, scroll and progress bars.
Public Class ControlesBasicosTests

    ''' <summary>
    ''' Test-only subclass of UnoEELabel that raises the protected OnMouseDown or OnMouseUp, so a
    ''' test can press and release the label without a real pointer.
    ''' </summary>
    Private Class EtiquetaPrueba
        Inherits UnoEELabel
        Public Sub Presionar(blnAbajo As Boolean)
            ' A left-button press with one click at point (1, 1) and no wheel delta; only the
            ' button matters to the press feedback checked later.
            Dim e As New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)
            If blnAbajo Then OnMouseDown(e) Else OnMouseUp(e)
        End Sub
    End Class

    ''' <summary>
    ''' Test-only subclass of UnoEEHScrollBarVb6 that makes the protected OnScroll reachable, so a
    ''' thumb drag can be reproduced in code.
    ''' </summary>
    Private Class BarraPrueba
        Inherits UnoEEHScrollBarVb6
        Public Sub Arrastrar(intValor As Integer)
            ' Value is set before OnScroll is raised, so any handler reading Value during the
            ' scroll event already sees the dragged position, as it would during a real
            ' ThumbTrack.
            Value = intValor
            OnScroll(New ScrollEventArgs(ScrollEventType.ThumbTrack, intValor))
        End Sub
    End Class

    ''' <summary>
    ''' Builds a two-row recordset (codigo, nombre) with the rows "01"/"Ana" and "02"/"Luis", for
    ''' the bound label and the data combos.
    ''' </summary>
    Private Shared Function Personas() As clsRecordset
        Dim rs As New clsRecordset()
        rs.Fields.Append("codigo", DbType.String, 10)
        rs.Fields.Append("nombre", DbType.String, 50)
        rs.Open()
        rs.AddNew({"codigo", "nombre"}, {"01", "Ana"})
        rs.AddNew({"codigo", "nombre"}, {"02", "Luis"})
        ' The cursor is moved back to the first row so a control bound right after starts on
        ' "Ana"; the label test depends on this before its MoveNext.
        rs.MoveFirst()
        Return rs
    End Function

    ''' <summary>
    ''' Pumps pending window messages so focus changes, validation and SendKeys input are handled
    ''' before the next assertion.
    ''' </summary>
    Private Shared Sub Eventos()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Converts twips to pixels at the control's horizontal DPI, with 1440 twips to the inch; at 96
    ''' DPI, 1500 twips gives 1500 × 96 / 1440 = 100 pixels. CInt rounds the result.
    ''' </summary>
    Private Shared Function Pixeles(ctl As Control, intTwips As Integer) As Integer
        Using g = ctl.CreateGraphics()
            Return CInt(intTwips * g.DpiX / 1440)
        End Using
    End Function

    ' Job 55: MaxLength cuts the text; Validate_vb6 with Cancel keeps the focus.
    <Fact>
    Public Sub TextBox_MaxLengthCortaYValidateCancelaRetieneFoco()
        ' With MaxLength 5, assigning the seven-character "ABCDEFG" is expected to store only
        ' "ABCDE" and to raise Change_vb6 once, not once per character.
        Dim txt As New UnoEETextBoxVb6 With {.MaxLength = 5}
        Dim intCambios As Integer
        AddHandler txt.Change_vb6, Sub() intCambios += 1
        ' Validation is cancelled only while the text is exactly "ABCDE", so the first attempt to
        ' leave keeps the focus and the attempt after the text changes succeeds.
        AddHandler txt.Validate_vb6, Sub(ByRef Cancel As Boolean) Cancel = (txt.Text = "ABCDE")
        Dim frm = Mostrar(txt)
        Dim otro As New devTextBox With {.Top = 40}
        frm.Controls.Add(otro)
        txt.Text = "ABCDEFG"
        Assert.Equal("ABCDE", txt.Text)
        Assert.Equal(1, intCambios)
        ' The focus is put on txt first so that moving it to otro has to pass through
        ' Validate_vb6.
        txt.Focus() : Eventos()
        otro.Focus() : Eventos()
        Assert.True(txt.Focused)
        ' "XY" no longer matches "ABCDE", so the next focus move is allowed.
        txt.Text = "XY"
        otro.Focus() : Eventos()
        Assert.True(otro.Focused)
        ' A KeyPress_vb6 handler that sets KeyAscii to 0 drops the key.
        AddHandler txt.KeyPress_vb6, Sub(ByRef KeyAscii As Short) If KeyAscii = Asc("x") Then KeyAscii = 0
        ' The box is emptied so the keys sent next make up its whole text.
        txt.Text = ""
        txt.Focus() : Eventos()
        ' SendKeys types into whichever control has the focus, which is why txt is focused just
        ' before; the handler turns the "x" into 0, leaving "ab".
        SendKeys.SendWait("axb") : Eventos()
        Assert.Equal("ab", txt.Text)
        frm.Close()
    End Sub

    ' Job 56: the mask takes '#', Text is the entered digits, FormattedText keeps the literals.
    <Fact>
    Public Sub MaskedTextBox_TextoSinLiteralesYValidateCancela()
        ' The mask "##/##" has four digit positions and one literal, which is where the MaxLength
        ' of 5 asserted below comes from.
        Dim msk As New UnoEEMaskedTextBoxVb6 With {.Mask = "##/##"}
        Dim intCambios As Integer
        AddHandler msk.Change_vb6, Sub() intCambios += 1
        ' Cancel holds while Text has fewer than four characters; "12" has two, so leaving is
        ' refused until "1225" is entered.
        AddHandler msk.ValidateArray_vb6, Sub(ByRef index As Short, ByRef Cancel As Boolean) Cancel = msk.Text.Length < 4
        Dim frm = Mostrar(msk)
        Dim otro As New TextBox With {.Top = 40}
        frm.Controls.Add(otro)
        msk.Text = "12"
        msk.Focus() : Eventos()
        otro.Focus() : Eventos()
        Assert.True(msk.Focused)
        ' Text carries only the entered digits ("1225"), while FormattedText puts the mask's "/"
        ' back in ("12/25").
        msk.Text = "1225"
        Assert.Equal("1225", msk.Text)
        Assert.Equal("12/25", msk.FormattedText)
        Assert.Equal(5, msk.MaxLength)
        ' Only a lower bound is checked, since each of the two Text assignments raises at least
        ' one Change_vb6.
        Assert.True(intCambios >= 2)
        otro.Focus() : Eventos()
        Assert.True(otro.Focused)
        frm.Close()
    End Sub

    ' Job 57: bold on the selected word shows in the RTF.
    <Fact>
    Public Sub RichTextBox_SelBoldMarcaLaSeleccion()
        Dim rtf As New UnoEERichTextBoxVb6()
        Dim frm = Mostrar(rtf)
        rtf.Text = "hola mundo"
        ' The first four characters, "hola", become the selection that SelBold acts on.
        rtf.Select(0, 4)
        rtf.SelBold = True
        Assert.True(rtf.SelBold)
        Assert.Equal("hola", rtf.SelText)
        ' SelRTF is the RTF of the selection only, and "\b" is the RTF bold control word.
        Assert.Contains("\b", rtf.SelRTF)
        ' "mundo" (start 5, length 5) was never bolded.
        rtf.Select(5, 5)
        Assert.False(rtf.SelBold)
        ' Across bold and italic text SelBold reads False; setting it bolds each character, italic kept.
        rtf.SelectionFont = New Font(rtf.Font, FontStyle.Italic)
        rtf.Select(0, 10)
        ' The whole text mixes bold and non-bold characters, so SelBold reads False.
        Assert.False(rtf.SelBold)
        rtf.SelBold = True
        ' Position 4 is the space between the words and position 9 is the final "o": both read
        ' bold after the bold was set over the whole range, and the last one keeps its italic
        ' style as well.
        rtf.Select(4, 1)
        Assert.True(rtf.SelBold)
        rtf.Select(9, 1)
        Assert.True(rtf.SelBold)
        Assert.True(rtf.SelectionFont.Italic)
        frm.Close()
    End Sub

    ' Job 58: right-aligned auto-size label keeps its right edge; bound label follows the record; press feedback.
    <Fact>
    Public Sub Label_AutoSizeDerechaYRegistroActual()
        ' AutoSize with right alignment means a longer caption should widen the label to the left
        ' and keep its right edge in place.
        Dim lbl As New UnoEELabelVb6 With {.AutoSize = True, .TextAlign = ContentAlignment.MiddleRight, .Left = 300}
        Dim frm = Mostrar(lbl)
        Dim intCambios As Integer
        AddHandler lbl.Change_Vb6, Sub() intCambios += 1
        lbl.Caption = "A"
        ' The right edge is measured after the short caption "A" so it can be compared after the
        ' label grows.
        Dim intDerecha = lbl.Left + lbl.Width
        lbl.Caption = "Un texto más largo"
        Assert.Equal(intDerecha, lbl.Left + lbl.Width)
        ' The label started at Left 300 and grows leftward, so its Left has to fall below 290 for
        ' the longer text.
        Assert.True(lbl.Left < 290)
        ' Two Caption assignments give two Change_Vb6 events.
        Assert.Equal(2, intCambios)

        Dim rs = Personas()
        ' The label shows the DataField column of the recordset's current row, starting on "Ana"
        ' and following MoveNext to "Luis".
        Dim lblDato As New UnoEELabelVb6 With {.DataField = "nombre"}
        lblDato.DataSource = rs
        Assert.Equal("Ana", lblDato.Caption)
        rs.MoveNext()
        Assert.Equal("Luis", lblDato.Caption)

        ' In the Teclado style, pressing turns the back colour gray and releasing restores the
        ' colour set before, blue here.
        Dim tecla As New EtiquetaPrueba With {.Estilo = clsGeneral.pubEnumEstilo.Teclado, .BackColor = Color.Blue}
        tecla.Presionar(True)
        Assert.Equal(Color.Gray, tecla.BackColor)
        tecla.Presionar(False)
        Assert.Equal(Color.Blue, tecla.BackColor)
        frm.Close()
    End Sub

    ' Job 59: Value = True clicks the button; Cancel makes it the form's cancel button.
    <Fact>
    Public Sub Button_ValueDisparaClickYCancel()
        Dim btn As New UnoEEButtonVb6 With {.Caption = "Aceptar"}
        Dim frm = Mostrar(btn)
        Dim blnValor As Boolean, intClics As Integer
        AddHandler btn.Click_vb6, Sub()
                                      intClics += 1
                                      ' Value is read inside the handler to show that Click_vb6
                                      ' runs while Value is still True.
                                      blnValor = btn.Value
                                  End Sub
        btn.Value = True
        ' Setting Value back to False raises no click; the count stays at 1.
        btn.Value = False
        Assert.Equal(1, intClics)
        Assert.True(blnValor)
        ' Cancel = True is expected to register the button as the hosting form's CancelButton.
        btn.Cancel = True
        Assert.Same(btn, frm.CancelButton)
        ' devButton has to keep TextImageRelation as set.
        Dim dev As New devButton With {.TextImageRelation = TextImageRelation.TextBeforeImage}
        Assert.Equal(TextImageRelation.TextBeforeImage, dev.TextImageRelation)
        frm.Close()
    End Sub

    ' Job 60: Value 0/1/2 maps to CheckState; radio Value = True clicks once; a wrong number fails.
    <Fact>
    Public Sub CheckBox_ValorTresEstadosYRadioUnClic()
        Dim chk As New UnoEECheckBoxVb6()
        Dim rad As New UnoEERadioButtonVb6 With {.Top = 30}
        Dim frm = Mostrar(chk)
        frm.Controls.Add(rad)
        Dim intClics As Integer
        AddHandler chk.Click_vb6, Sub() intClics += 1
        ' The radio button adds 10 per click and the check box adds 1, so the total tells both
        ' counts apart.
        AddHandler rad.Click_vb6, Sub() intClics += 10
        ' Value 2 maps to CheckState.Indeterminate, 1 to Checked and 0 to Unchecked.
        chk.Value = 2
        Assert.Equal(CheckState.Indeterminate, chk.CheckState)
        chk.Value = 1
        Assert.Equal(1S, chk.Value)
        rad.Value = True
        rad.Value = True
        ' 12 means two check box clicks (Value 2 then Value 1) and one radio click; the second
        ' rad.Value = True changes nothing and raises no Click_vb6.
        Assert.Equal(12, intClics)
        ' The devRadioButton is only added and laid out by the message pump, with nothing asserted
        ' about it.
        frm.Controls.Add(New devRadioButton With {.Top = 60})
        Eventos()
        frm.Close()
    End Sub

    ' Job 61: AddItem/ItemData/ListIndex on the VB6 lists (a key typed after a click, or a text set after ListIndex, raises Change_vb6), and a data combo bound to a recordset.
    <Fact>
    Public Sub Listas_AddItemItemDataYListIndex()
        Dim cbo As New UnoEEComboBoxVb6()
        Dim frm = Mostrar(cbo)
        ' On an empty list, ListIndex 0 is out of range and reads back as -1.
        cbo.ListIndex = 0
        Assert.Equal(-1S, cbo.ListIndex)
        For Each s In {"A", "B", "C"} : cbo.AddItem(s) : Next
        Assert.Equal(3S, cbo.ListCount)
        ' UBound is the last index, so three items give an ItemData upper bound of 2.
        Assert.Equal(2, UBound(cbo.ItemData))
        cbo.ListIndex = 1
        ' ListIndex 7 does not exist among three items; the selection stays on index 1, "B".
        cbo.ListIndex = 7
        Assert.Equal("B", cbo.Text)
        Dim intCambios = 0
        AddHandler cbo.Change_vb6, Sub() intCambios += 1
        ' A real press and release on the combo, then a typed key: the expected single Change_vb6
        ' comes from the key typed after the click.
        RatonReal(cbo, 10, cbo.Height \ 2, True, MouseButtons.Left)
        RatonReal(cbo, 10, cbo.Height \ 2, False, MouseButtons.Left)
        SendKeys.SendWait("x") : Eventos()
        Assert.Equal(1, intCambios)
        cbo.ListIndex = 1 : cbo.ListIndex = 1
        cbo.Text = "Gris"
        ' The two ListIndex assignments and the Text assignment together raise one Change_vb6,
        ' taking the count from 1 to 2.
        Assert.Equal(2, intCambios)

        ' MultiSimple lets Selected and SelCount work with several items.
        Dim lst As New UnoEEListBoxVb6 With {.SelectionMode = SelectionMode.MultiSimple, .Top = 40}
        frm.Controls.Add(lst)
        lst.AddItem("A") : lst.ItemData(lst.NewIndex) = 10
        lst.AddItem("C") : lst.ItemData(lst.NewIndex) = 30
        ' "B" is inserted at index 1 and NewIndex points there, so its ItemData 20 lands between
        ' 10 and 30.
        lst.AddItem("B", 1) : lst.ItemData(lst.NewIndex) = 20
        Assert.Equal({10, 20, 30}, lst.ItemData)
        lst.Selected(2) = True
        Assert.Equal("C", lst.List(2))
        Assert.Equal(1S, lst.SelCount)
        ' A fourth item appended after a selection does not come in selected.
        lst.AddItem("C")
        Assert.False(lst.Selected(3))

        Dim chl As New UnoEECheckedListBoxVb6 With {.Top = 150}
        frm.Controls.Add(chl)
        For Each s In {"A", "B", "C"}
            ' Each item's ItemData is the character code of its text: "A" 65, "B" 66, "C" 67, so
            ' index 2 holds 67.
            chl.AddItem(s) : chl.ItemData(chl.NewIndex) = Asc(s)
        Next
        Assert.Equal(67, chl.ItemData(2))
        ' Index 9 is past the end of a three-item list, so the insert throws.
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() chl.AddItem("Z", 9))

        ' The data combo shows the ListField column and uses BoundColumn as the value; setting
        ' BoundText "02" selects the row whose nombre is "Luis".
        Dim dc As New UnoEEDataComboVb6 With {.ListField = "nombre", .BoundColumn = "codigo", .Top = 260}
        frm.Controls.Add(dc)
        dc.DataSource = Personas()
        dc.BoundText = "02"
        Assert.Equal("Luis", dc.Text)
        Assert.Equal("02", dc.BoundText)

        Dim dcb As New devComboBox With {.DisplayMember = "nombre", .ValueMember = "codigo", .Top = 300}
        frm.Controls.Add(dcb)
        ' pubObjDtTabla is bound through standard WinForms binding, with DisplayMember shown and
        ' ValueMember returned by SelectedValue.
        dcb.DataSource = Personas().pubObjDtTabla
        dcb.SelectedIndex = 1
        Assert.Equal("Luis", dcb.Text)
        Assert.Equal("02", dcb.SelectedValue)
        dcb.SelectedValue = "01"
        Assert.Equal("Ana", dcb.Text)
        frm.Close()
    End Sub

    ' Job 61 (issue 23): an Index insert puts its ItemData slot at Index; RemoveItem drops the item's slot.
    <Fact>
    Public Sub Listas_InsertarYQuitarMantienenItemData()
        Dim cbo As New UnoEEComboBoxVb6()
        Dim frm = Mostrar(cbo)
        cbo.AddItem("Rojo") : cbo.ItemData(cbo.NewIndex) = 10
        cbo.AddItem("Verde") : cbo.ItemData(cbo.NewIndex) = 20
        ' "Azul" goes in at index 0, so its ItemData 5 is placed at the front and the values
        ' already stored move one slot up.
        cbo.AddItem("Azul", 0) : cbo.ItemData(cbo.NewIndex) = 5
        Assert.Equal({5, 10, 20}, cbo.ItemData)
        ' Removing index 1 ("Rojo") also removes its ItemData 10, leaving {5, 20}.
        cbo.RemoveItem(1)
        Assert.Equal({5, 20}, cbo.ItemData)

        Dim chl As New UnoEECheckedListBoxVb6 With {.Top = 150}
        frm.Controls.Add(chl)
        chl.AddItem("A") : chl.ItemData(chl.NewIndex) = 10
        chl.AddItem("C") : chl.ItemData(chl.NewIndex) = 30
        ' The same insert at index 1 on the checked list places 20 between 10 and 30.
        chl.AddItem("B", 1) : chl.ItemData(chl.NewIndex) = 20
        Assert.Equal({10, 20, 30}, chl.ItemData)
        frm.Close()
    End Sub

    ' Job 62: a day past the month's end is clamped; an impossible month is reported, the date stays.
    <Fact>
    Public Sub Fecha_DiaSeAjustaYMesInvalidoSeAvisa()
        Dim dtp As New UnoEEDateTimePickerVb6()
        Dim frm = Mostrar(dtp)
        dtp.Value = New Date(2024, 4, 15)
        ' April has 30 days, so day 31 is clamped to April 30.
        dtp.Day = 31
        Assert.Equal(New Date(2024, 4, 30), CDate(dtp.Value))
        ' Hour reads Nothing on this picker, while the DateEdit below reads 0 for a null value.
        Assert.Null(dtp.Hour)
        dtp.Value = New Date(2024, 3, 31)
        Dim lstMensajes As New List(Of String)
        ' From here on the shown messages are collected into lstMensajes, which is why Single
        ' finds exactly one.
        CerrarMensaje(lstMensajes)
        ' March 31 moved to April would be April 31, which cannot exist; an "Error Mes" message is
        ' shown and the value stays March 31.
        dtp.Month = 4
        Assert.Contains("Error Mes", lstMensajes.Single())
        Assert.Equal(New Date(2024, 3, 31), CDate(dtp.Value))

        Dim de As New UnoEEDateEditVb6 With {.Top = 40}
        frm.Controls.Add(de)
        ' DBNull sets the null state, and Hour then reads 0.
        de.Value = DBNull.Value
        Assert.True(de.ValueIsNull)
        Assert.Equal(0, de.Hour)
        de.Value = New Date(2024, 5, 2, 10, 30, 0)
        Assert.False(de.ValueIsNull)
        Assert.Equal(10, de.Hour)
        Assert.Equal(30, de.Minute)
        ' The devDateBox is only added and laid out, with nothing asserted about it.
        frm.Controls.Add(New devDateBox With {.Top = 80, .Value = New Date(2024, 5, 2)})
        Eventos()
        frm.Close()
    End Sub

    ' Job 63: MoveVb6 in twips (missing args keep their value); the DX group box shows; sizer rows.
    <Fact>
    Public Sub Contenedores_MoveVb6EnTwips()
        Dim pnl As New UnoEEPanelVb6()
        Dim frm = Mostrar(pnl)
        Dim grp As New UnoEEGroupBoxDXVb6 With {.Caption = "Datos"}
        frm.Controls.Add(grp)
        Eventos()
        ' Both arguments are in twips; at 96 DPI, Left 1500 becomes 100 pixels and Top 300 becomes
        ' 20.
        pnl.MoveVb6(1500, 300)
        Assert.Equal(Pixeles(pnl, 1500), pnl.Left)
        Assert.Equal(Pixeles(pnl, 300), pnl.Top)
        ' A Nothing argument leaves that coordinate as it was, so only Left (3000 twips) and Width
        ' (1500 twips) change here.
        grp.MoveVb6(3000, Nothing, 1500)
        Assert.Equal(Pixeles(grp, 3000), grp.Left)
        Assert.Equal(Pixeles(grp, 1500), grp.Width)
        Assert.Equal("Datos", grp.Caption)
        ' "abc" cannot be cast for the Top argument; Left then reads 0, the value passed as the
        ' first argument.
        Assert.Throws(Of InvalidCastException)(Sub() pnl.MoveVb6(0, "abc"))
        Assert.Equal(0, pnl.Left)
        Dim szr As New UnoEEC1SizerVB6 With {.Height = 300}
        szr.GridRows = 3
        Assert.Equal(3, szr.GridRows)
        ' A Red back colour set on devTransPanel still reads back as Transparent.
        Dim trp As New devTransPanel With {.BackColor = Color.Red}
        Assert.Equal(Color.Transparent, trp.BackColor)
        frm.Controls.Add(trp)
        frm.Controls.Add(New devTableTransPanel With {.BackColor = Color.Red})
        ' These panels and the user control are only added and laid out, with nothing asserted
        ' about them.
        frm.Controls.Add(New RenvoZaUserControl())
        Eventos()
        frm.Close()
    End Sub

    ' Job 63 (issue 23): fewer sizer rows after more leaves that many rows.
    <Fact>
    Public Sub Sizer_GridRowsMenosQueAntes()
        Dim szr As New UnoEEC1SizerVB6 With {.Height = 300}
        Dim frm = Mostrar(szr)
        ' Going down from 4 rows to 2 must leave GridRows at exactly 2.
        szr.GridRows = 4
        szr.GridRows = 2
        Assert.Equal(2, szr.GridRows)
        frm.Close()
    End Sub

    ' Job 64: Tabs adds numbered pages; the DX width keeps 615 twips a page; ctlTabOneVb6 hides and switches.
    <Fact>
    Public Sub Fichas_TabsAgregaPaginasYAnchoMinimo()
        Dim tab As New UnoEETabControlVb6 With {.Width = 400}
        ' Three pages named P0 to P2 exist before Tabs is changed.
        For i = 0 To 2 : tab.TabPages.Add(New UnoEETabPageVb6 With {.Text = "P" & i}) : Next
        Dim frm = Mostrar(tab)
        ' Raising Tabs to 5 adds two pages named by their index, "Tab3" and "Tab4"; the default
        ' indexer reads a page's caption.
        tab.Tabs = 5
        Assert.Equal(5, tab.TabPages.Count)
        Assert.Equal("Tab3", tab(3))
        Assert.Equal("Tab4", tab(4))
        ' Hiding page 1 changes neither Tabs (still 5) nor that page's caption.
        tab.TabVisible(1) = False
        Assert.Equal(5L, tab.Tabs)
        Assert.Equal("P1", tab(1))
        tab.Tabs = 6
        Assert.Equal(6L, tab.Tabs)
        ' HeightVb6 leaves out the tab strip both ways, so a height set reads back the same.
        tab.HeightVb6 = 3000
        Assert.Equal(3000.0F, tab.HeightVb6)

        Dim dx As New UnoEETabControlDXVb6 With {.Top = 200}
        For i = 0 To 2 : dx.TabPages.Add(New UnoEETabPageDXVb6()) : Next
        frm.Controls.Add(dx)
        ' 1000 twips is less than 3 pages × 615 = 1845 twips, so the width becomes the pixel width
        ' of 1845 twips (123 at 96 DPI).
        dx.WidthVb6 = 1000
        Assert.Equal(Pixeles(dx, 3 * 615), dx.Width)
        ' Moving the headers keeps the help id.
        dx.HelpContextId = 25
        dx.Alignment = TabAlignment.Bottom
        Assert.Equal(TabAlignment.Bottom, dx.Alignment)
        Assert.Equal(25L, dx.HelpContextId)
        ' A page put in front is the first visible one: showing the selected page selects it.
        Dim pagPrimera As New UnoEETabPageDXVb6()
        ' The new page becomes index 0, and dx.Tab names the selected index, which now points at
        ' the new page.
        dx.TabPages.Insert(0, pagPrimera)
        dx.TabVisible(dx.Tab) = True
        Assert.Same(pagPrimera, dx.SelectedTabPage)

        Dim one As New ctlTabOneVb6 With {.Left = 300}
        frm.Controls.Add(one)
        ' The control starts with one tab, and two more make three, as NumTabs asserts.
        one.AddTab("B") : one.AddTab("C")
        Dim strCambio As String = ""
        AddHandler one.Switch_vb6, Sub(ByRef OldTab As Integer, ByRef NewTab As Integer, ByRef Cancel As Integer) strCambio = OldTab & ">" & NewTab
        ' Tab 1 is hidden and its TabData set while hidden; the data has to survive the tab switch
        ' below.
        one.TabVisible(1) = False
        one.TabData(1) = "oculta"
        Assert.Equal(3, one.NumTabs)
        ' Moving CurrTab from 0 to 2 raises Switch_vb6 with "0>2".
        one.CurrTab = 2
        Assert.Equal("0>2", strCambio)
        Assert.Equal("oculta", one.TabData(1))
        ' With tab 1 hidden, clicking tab 3 (shown second after tab 2) raises Click_vb6.
        one.AddTab("D")
        Dim intClicks As Integer
        AddHandler one.Click_vb6, Sub() intClicks += 1
        Dim tabOne = Hallar(Of TabControl)(one, "ctlUnoEETabVb6")
        ' With tab 1 hidden, the visible headers are tabs 0, 2 and 3, so header rectangle 2
        ' belongs to tab 3 ("D").
        Dim rctD = tabOne.GetTabRect(2)
        RatonReal(tabOne, rctD.X + rctD.Width \ 2, rctD.Y + rctD.Height \ 2, True, MouseButtons.Left, True)
        ' A click on that header switches from tab 2 to tab 3 and raises Click_vb6 once.
        Assert.Equal("2>3", strCambio)
        Assert.Equal(1, intClicks)
        frm.Close()
    End Sub

    ' Job 64 (issues 23, 30): Cancel = -1 in Switch_vb6 keeps the tab, and CurrTab with it; the DX Click_vb6 passes the tab left.
    <Fact>
    Public Sub Fichas_SwitchCanceladoYClickConFichaAnterior()
        Dim one As New ctlTabOneVb6()
        Dim frm = Mostrar(one)
        one.AddTab("Segunda") : one.AddTab("Tercera")
        Dim lstNuevas As New List(Of Integer)
        AddHandler one.Switch_vb6, Sub(ByRef OldTab As Integer, ByRef NewTab As Integer, ByRef Cancel As Integer)
                                       lstNuevas.Add(NewTab)
                                       ' Cancel = -1 refuses every switch, so each attempt is
                                       ' recorded and none is carried out.
                                       Cancel = -1
                                   End Sub
        Dim tab = Hallar(Of TabControl)(one, "ctlUnoEETabVb6")
        Dim intCurrTab = one.CurrTab
        Dim rctTercera = tab.GetTabRect(2)
        ' The point is the middle of the third header, found from its rectangle.
        Dim ptTercera = rctTercera.Location + New Size(rctTercera.Width \ 2, rctTercera.Height \ 2)
        RatonReal(tab, ptTercera.X, ptTercera.Y, True, MouseButtons.Left)
        RatonReal(tab, ptTercera.X, ptTercera.Y, False, MouseButtons.Left)
        ' The inner tab control stays on index 0, the switch to 2 is reported once, and CurrTab
        ' keeps the value read before the click.
        Assert.Equal(0, tab.SelectedIndex)
        Assert.Equal({2}, lstNuevas)
        Assert.Equal(intCurrTab, one.CurrTab)

        Dim dx As New UnoEETabControlDXVb6 With {.Top = 200}
        For i = 0 To 2 : dx.TabPages.Add(New UnoEETabPageDXVb6()) : Next
        frm.Controls.Add(dx)
        dx.Tab = 2
        Dim intAnterior As Short = -1
        AddHandler dx.Click_vb6, Sub(ByRef PreviousTab As Short) intAnterior = PreviousTab
        ' Going from tab 2 to tab 0 raises Click_vb6 with PreviousTab 2.
        dx.Tab = 0
        Assert.Equal(2S, intAnterior)
        frm.Close()
    End Sub

    ' Job 65: dragging raises Change_vb6; Max is a Short.
    <Fact>
    Public Sub ScrollBar_ArrastrarDisparaChangeYMaxCorto()
        Dim hsb As New BarraPrueba With {.Max = 200}
        Dim intCambios As Integer
        AddHandler hsb.Change_vb6, Sub() intCambios += 1
        ' One simulated drag raises one Change_vb6.
        hsb.Arrastrar(150)
        Assert.Equal(1, intCambios)
        ' Max returns a Short, so 200 reads back as 200S.
        Assert.Equal(200S, hsb.Max)
        ' 40000 is over Short.MaxValue (32767), so reading Max overflows.
        hsb.Maximum = 40000
        Assert.Throws(Of OverflowException)(Function() hsb.Max)
    End Sub

    ' Job 66 (and issue 13): the bar follows Progreso and rescales when the control is resized.
    <Fact>
    Public Sub BarraProgreso_ProgresoYRedimension()
        Dim bar As New ctlBarraProgreso With {.Width = 200}
        Dim frm = Mostrar(bar)
        ' pnlProgreso is the inner panel whose width shows the progress.
        Dim pnl = bar.Controls("pnlProgreso")
        ' 50 percent of the 200-pixel control is 100 pixels; after a resize to 300 the same 50
        ' percent becomes 150.
        bar.Progreso = 50
        Assert.Equal(100, pnl.Width)
        bar.Width = 300
        Assert.Equal(150, pnl.Width)
        ' 101 is out of range and throws; Progreso keeps its previous 50.
        Assert.ThrowsAny(Of Exception)(Sub() bar.Progreso = 101)
        Assert.Equal(50, bar.Progreso)
        Dim pgb As New UnoEEProgressBarVb6 With {.Max = 200, .Top = 60}
        ' Value is set before the bar is added to the form, and Max (200) still reads back
        ' afterward.
        pgb.Value = 150
        frm.Controls.Add(pgb)
        frm.Controls.Add(New devProgressBar With {.Top = 100})
        Eventos()
        Assert.Equal(200, pgb.Max)
        frm.Close()
    End Sub

    ' Job 72 (issue 23): a band whose BandOpen_vb6 cancels shows none of its tools; the next open shows them.
    <Fact>
    Public Sub BarraActiveBar_BandaCanceladaNoMuestraSusHerramientas()
        Dim bar As New UnoEEActiveBar2Vb6(), blnCancelar As Boolean = True
        ' c is late bound; its Value set to True cancels the band's opening.
        AddHandler bar.BandOpen_vb6, Sub(b As Object, ByRef c As Object) c.Value = blnCancelar
        Dim frm As Form = Mostrar(bar)
        bar.AgregarColgante("mnuArchivo", "Archivo")
        bar.AgregarBoton("btnAbrir", "Abrir", , , "mnuArchivo")
        ' The "Archivo" drop-down is searched for among the drop-down items of every ToolStrip
        ' under the bar.
        Dim banda = Controles(bar).OfType(Of ToolStrip)().SelectMany(Function(t) t.Items.OfType(Of ToolStripDropDownItem)()).First(Function(i) i.Text = "Archivo")
        banda.PerformClick()
        ' With the opening cancelled, the band's first tool is not Available; after blnCancelar
        ' turns False the next click shows it.
        Assert.False(banda.DropDownItems(0).Available)
        blnCancelar = False
        banda.PerformClick()
        Assert.True(banda.DropDownItems(0).Available)
        frm.Close()
    End Sub

    ' Job 75 (issue 23): the save and open dialogs start in InitDir, so a bare name is taken from there.
    <Fact>
    Public Sub DialogoComun_InitDirEsLaCarpetaDeLosDialogos()
        ' A folder with a GUID in its name keeps runs from colliding.
        Dim strCarpeta = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "initdir" & Guid.NewGuid().ToString("N"))).FullName
        Dim dlg As New ctlCommonDialogVb6 With {.InitDir = strCarpeta}
        Dim frm = Mostrar(dlg)
        ' Escribir arms the next file dialog: it types the name into the plain editable ComboBox
        ' (exact type ComboBox, style DropDown), presses the dialog's AcceptButton, and closes the
        ' dialog if it is still open.
        Dim Escribir = Sub(strNombre As String) AlAbrirDialogoArchivo(Sub(d)
                                                                         Controles(d).OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = strNombre
                                                                         CType(d.AcceptButton, Button).PerformClick()
                                                                         If d.Visible Then d.Close()
                                                                     End Sub)
        Escribir("c.txt")
        dlg.ShowSave()
        ' A bare "c.txt" typed in the save dialog resolves inside InitDir.
        Assert.Equal(IO.Path.Combine(strCarpeta, "c.txt"), dlg.FileName)
        ' A folder of its own, away from where the save dialog closed (a missing file is reported and closed).
        dlg.InitDir = IO.Directory.CreateDirectory(IO.Path.Combine(strCarpeta, "otra")).FullName
        IO.File.WriteAllText(IO.Path.Combine(dlg.InitDir, "b.txt"), "x")
        ' Messages are collected and dropped, so a message box shown while the dialog closes does
        ' not block the test.
        CerrarMensaje(New List(Of String))
        Escribir("b.txt")
        dlg.ShowOpen()
        Assert.Equal(IO.Path.Combine(dlg.InitDir, "b.txt"), dlg.FileName)
        ' The hosting form has to be enabled again after the dialog returns.
        Assert.True(frm.Enabled)
        ' The folders stay: Mono's next file dialog starts in the last one and hangs when it is gone.
        frm.Close()
    End Sub
End Class
