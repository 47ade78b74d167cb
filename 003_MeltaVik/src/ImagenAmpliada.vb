' Shows an image file in a modal window sized to the picture, and lets the user drag with the left
' button to scroll a large picture. MostrarImagen loads the file, sizes the form, sets the cursor
' and tooltip, then blocks in ShowDialog. MouseDown stores the drag origin that MouseMove uses to
' shift the panel's scroll position, and Escape closes the window.
Imports System.IO

Public Class ImagenAmpliada

	Private prvInt_TamanoMaximoVentana As Integer = 777

	Private prvObj_PuntoInicioMovimiento As Point

	Private prvStr_MensajeAyuda As String = "Mantén presionado el botón izquierdo mientras mueves el ratón para desplazarte."


	Private Sub ImagenAmpliada_MouseDown(eventSender As Object, eventArgs As MouseEventArgs) Handles PictureBox1.MouseDown

		prvObj_PuntoInicioMovimiento = New Point(eventArgs.X, eventArgs.Y)
	End Sub

	Private Sub ImagenAmpliada_MouseMove(eventSender As Object, eventArgs As MouseEventArgs) Handles PictureBox1.MouseMove

		If eventArgs.Button = MouseButtons.Left Then

			Dim inte_DiferenciaEnX As Integer = (prvObj_PuntoInicioMovimiento.X - eventArgs.X)
			Dim inte_DiferenciaEnY As Integer = (prvObj_PuntoInicioMovimiento.Y - eventArgs.Y)

			' AutoScrollPosition reads back negative but is set with positive offsets, so
			' subtracting it adds the drag to the current scroll: at scroll 100 (read as -100),
			' dragging left 10 gives 10 + 100 = 110.
			Me.Panel1.AutoScrollPosition = New Point(inte_DiferenciaEnX - Me.Panel1.AutoScrollPosition.X, inte_DiferenciaEnY - Me.Panel1.AutoScrollPosition.Y)
		End If
	End Sub

	Private Sub ImagenAmpliada_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles Me.KeyDown

		If eventArgs.KeyCode = Keys.Escape Then
			Me.Close()
		End If
	End Sub

	Public Sub MostrarImagen(inStr_RutaImagen)

		Dim proc_Imagen As Image = Image.FromFile(inStr_RutaImagen)
		Dim proc_DatosFich As New FileInfo(inStr_RutaImagen)

		Me.Text = " " & proc_DatosFich.FullName
		Me.PictureBox1.Image = proc_Imagen

		' Width padding grows from 20 to 36 when the height reaches 777, and height padding from
		' 38 to 55 when the width does.
		If Me.PictureBox1.Image.Width < prvInt_TamanoMaximoVentana Then

			If Me.PictureBox1.Image.Height < prvInt_TamanoMaximoVentana Then

				Me.Size = New Size(Me.PictureBox1.Image.Width + 20, Me.PictureBox1.Image.Height + 38)
				Me.Cursor = Cursors.Default

			Else

				Me.Size = New Size(Me.PictureBox1.Image.Width + 36, Me.PictureBox1.Image.Height + 38)
				Me.Cursor = Cursors.NoMove2D
				Me.ToolTip1.SetToolTip(PictureBox1, prvStr_MensajeAyuda)
			End If
		Else

			If Me.PictureBox1.Image.Height < prvInt_TamanoMaximoVentana Then

				Me.Size = New Size(Me.PictureBox1.Image.Width + 20, Me.PictureBox1.Image.Height + 55)
			Else

				Me.Size = New Size(Me.PictureBox1.Image.Width + 36, Me.PictureBox1.Image.Height + 55)
			End If

			Me.Cursor = Cursors.NoMove2D
			Me.ToolTip1.SetToolTip(PictureBox1, prvStr_MensajeAyuda)
		End If

		Me.ShowDialog()
		' Image.FromFile keeps the file locked until disposal, so the PictureBox is detached first
		' and then the image is disposed once the dialog closes.
		Me.PictureBox1.Image = Nothing
		proc_Imagen.Dispose()
	End Sub
End Class
