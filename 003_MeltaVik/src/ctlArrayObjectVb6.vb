''' <summary>
''' Keeps a list of objects and finds them by a VB6-style control-array index, not by position. The
''' default property and item both scan the list from the start. They return the first element whose
''' Index member, read by late binding, equals the requested number, or Nothing when none does.
''' </summary>
Public Class ctlArrayObjectVb6
    Private prvListELements As List(Of Object)
    Private prvStrTipoElement As String

    Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        prvListELements = New List(Of Object)
        prvStrTipoElement = ""
    End Sub

    Public Sub SetTypeElements()
        ' Writes only the type name of the first element to the console; on an empty list First
        ' throws InvalidOperationException.
        Console.WriteLine(prvListELements.First().GetType().Name)
    End Sub

    Default Public ReadOnly Property myDefault(pIndex As Integer) As Object
        Get
            '/* Genera Formato de Microsoft
            Dim oRet
            For xInd As Integer = 0 To prvListELements.Count - 1
                ' Matches by stored Index, not by position: with elements whose Index values are 3
                ' and 5, myDefault(5) returns the second element, and an element with no Index
                ' member fails at run time.
                If prvListELements(xInd).Index = pIndex Then
                    oRet = prvListELements(xInd)
                    Exit For
                End If
            Next

            Return oRet
        End Get
    End Property

    Public Property TipoElementos As String
        Get
            Return prvStrTipoElement
        End Get
        Set(value As String)
            prvStrTipoElement = value
        End Set
    End Property

    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ElementsList As List(Of Object)
        Get
            If prvListELements Is Nothing Then prvListELements = New List(Of Object)
            Return prvListELements
        End Get
        Set(value As List(Of Object))
            ' An empty list is ignored and the current one kept, so the list cannot be cleared
            ' through this setter.
            If value.Count > 0 Then prvListELements = value
        End Set
    End Property

    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), ComponentModel.Browsable(False)>
    Public ReadOnly Property Count As Integer
        Get
            Return prvListELements.Count
        End Get
    End Property

    Public ReadOnly Property item(pIntItem As Short) As Object
        Get
            Dim oRet

            For xInd As Integer = 0 To prvListELements.Count - 1
                If prvListELements(xInd).Index = pIntItem Then
                    oRet = prvListELements(xInd)
                    Exit For
                End If
            Next

            Return oRet
        End Get
    End Property
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), ComponentModel.Browsable(False)>
    Public ReadOnly Property UBoundVb6 As Integer
        Get
            ' UBound of an n-element array is n - 1, so three elements give 2 and an empty list
            ' gives -1.
            Return UBound(prvListELements.ToArray())
        End Get
    End Property
End Class
