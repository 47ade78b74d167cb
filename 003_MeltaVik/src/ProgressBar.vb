''' <summary>
''' A DataGridView column and cell pair that shows an integer value as a horizontal progress bar
''' with a percentage label. The column holds the bar colour, and its constructor installs the
''' progress cell as the template, so every new cell reads that colour through its owning column
''' while painting. The cell hands the base image cell a blank bitmap as its formatted value and
''' then draws the bar and text itself over the default background.
''' </summary>
Public Class UnoeeDataGridViewProgressColumn
	Inherits DataGridViewImageColumn

	''' <summary>
	''' Bar fill colour, red unless changed; read by each cell's Paint on every repaint.
	''' </summary>
	Private prvClrProgreso As Color = Color.Red
	Public Property ProgressColor() As Color
		Get
			Return prvClrProgreso
		End Get
		Set(ByVal value As Color)
			prvClrProgreso = value
		End Set
	End Property

	Public Sub New()
		CellTemplate = New UnoeeDataGridViewProgressCell
	End Sub

End Class


''' <summary>
''' Paint casts OwningColumn to the progress column, so this cell must sit in that column type.
''' </summary>
Public Class UnoeeDataGridViewProgressCell
	Inherits DataGridViewImageCell

	Sub New()
		Me.ValueType = System.Type.GetType("Integer")
	End Sub


	Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, _
   ByRef cellStyle As DataGridViewCellStyle, ByVal valueTypeConverter As System.ComponentModel.TypeConverter, _
   ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal context As DataGridViewDataErrorContexts) As Object

		' Static makes one transparent 1x1 bitmap, shared by every call, so the base image cell
		' paints nothing visible where the value would be.
		Static cellValue As New Bitmap(1, 1, Imaging.PixelFormat.Format32bppArgb)
		Return cellValue
	End Function


	Protected Overloads Overrides Sub Paint(ByVal g As Graphics, ByVal clipBounds As Rectangle, _
   ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, _
   ByVal cellState As DataGridViewElementStates, ByVal value As Object, _
   ByVal formattedValue As Object, ByVal errorText As String, _
   ByVal cellStyle As DataGridViewCellStyle, _
   ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, _
   ByVal paintParts As DataGridViewPaintParts)
		Try
			' CInt of Nothing gives 0; a value that cannot convert throws before the base paint,
			' and the empty Catch leaves the cell unpainted.
			Dim intPercentage As Integer = CInt(value)
			' Example: value 45 gives 0.45; in a 200 px wide cell the bar is 0.45 * 200 - 4 = 86
			' px wide, inset 2 px from the top-left.
			Dim sngPercentage As Single = CSng(intPercentage / 100)
			Dim brshBackColor As Brush = New SolidBrush(cellStyle.BackColor)
			Dim brshForeColor As Brush = New SolidBrush(cellStyle.ForeColor)

			' Call the base class method to paint the default cell appearance.
			MyBase.Paint(g, clipBounds, cellBounds, rowIndex, cellState, _
					   value, formattedValue, errorText, _
					   cellStyle, advancedBorderStyle, paintParts)
			' At zero or below no bar is drawn, only the label.
			If sngPercentage > 0.0 Then
				' Draw the cell background.
				g.FillRectangle(New SolidBrush(DirectCast(OwningColumn, UnoeeDataGridViewProgressColumn).ProgressColor), cellBounds.X + 2, _
					cellBounds.Y + 2, Convert.ToInt32(sngPercentage * cellBounds.Width - 4), _
					cellBounds.Height - 4)

				g.DrawString(intPercentage.ToString + "%", cellStyle.Font, brshForeColor, cellBounds.X + 6, cellBounds.Y + 3)
			Else
				' Without a bar, the label on the current cell's row uses SelectionForeColor so it
				' stays readable against the selection background.
				If Not Me.DataGridView.CurrentCell Is Nothing Then
					If Me.DataGridView.CurrentCell.RowIndex = rowIndex Then
						g.DrawString(intPercentage.ToString + "%", cellStyle.Font, New SolidBrush(cellStyle.SelectionForeColor), cellBounds.X + 6, cellBounds.Y + 3)
					Else
						g.DrawString(intPercentage.ToString + "%", cellStyle.Font, brshForeColor, cellBounds.X + 6, cellBounds.Y + 3)
					End If
				Else
					g.DrawString(intPercentage.ToString + "%", cellStyle.Font, brshForeColor, cellBounds.X + 6, cellBounds.Y + 3)
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub

End Class
