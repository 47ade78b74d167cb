' Stand-in for C1.Win.C1Document.C1PdfDocumentSource (third-party PDF document source, not available
' here): holds the bytes of a PDF loaded from a stream and counts its pages (its "/Type /Page" objects);
' no PDF renderer.
Namespace C1.Win.C1Document

    Public Class C1PdfDocumentSource
        Private prvBytContenido As Byte() = New Byte() {}

        ''' <summary>Reads the whole PDF (from the start of the stream when it can seek).</summary>
        Public Sub LoadFromStream(ByVal stream As System.IO.Stream)
            If stream.CanSeek Then stream.Position = 0
            Using ms As New System.IO.MemoryStream()
                stream.CopyTo(ms)
                prvBytContenido = ms.ToArray()
            End Using
        End Sub

        Friend ReadOnly Property PageCount() As Integer
            Get
                Dim strTexto As String = System.Text.Encoding.GetEncoding(28591).GetString(prvBytContenido)
                Return System.Text.RegularExpressions.Regex.Matches(strTexto, "/Type\s*/Page(?![a-zA-Z])").Count
            End Get
        End Property
    End Class

End Namespace
