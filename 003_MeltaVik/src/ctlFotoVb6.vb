''' <summary>
''' A user control that lets the user choose an image file, show it in the ctlIVFoto viewer and
''' expose it to the host as publngFotoTamano and pubvarFoto, or clear it. cmdBuscar puts a checked
''' file path into txtArchivo, whose TextChanged handler enables or disables the load and clear
''' buttons. cmdCargar reads that file, displays it and passes it to ModGenerales.FotoAParameterExt
''' with both public properties. LeerFotoDBVb6 gets the image from the host through the LeerFotoDB
''' event instead, and FotoDesdeParameter rebuilds it from a stored size and payload. Loading and
''' clearing raise Change, which is relayed as Change_vb6, and clearing also raises LimpioControl.
''' </summary>
Public Class ctlFotoVb6

    Public Event EnabledChange()
    Public Event CommandButton3Change()
    Public Event CommandButton1Change()
    Public Event CommandButton2Change()
    Public Event FontChange()
    ' ********************************************************************************
    ' EVENTOS PROPIOS DE LA APLICACION
    ' ********************************************************************************
    ' Recupera el ID de la pantalla.
    ' Control Array "Índice" del control.
    ' Contexto del identificador del aplicación.

    Private prvLngIDAyuda As Long
    ''' <summary>
    ''' Backing store for Index; nothing else in the control reads it.
    ''' </summary>
    Private prvIntIndex As Short
    ''' <summary>
    ''' Backing store for HelpContextId; nothing else in the control reads it.
    ''' </summary>
    Private prvHelpContextId As Integer

    ''' <summary>
    ''' Receives the image a LeerFotoDB handler assigns, and it keeps that image afterwards;
    ''' LeerFotoDBVb6 uses it to decide whether clearing is allowed.
    ''' </summary>
    Private Picture As Image

    ' Rowid de la foto
    ' Variable pública que almacena el tamano de la foto.
    ' Variable pública que almacena la foto.
    ' Variable que almacena la ruta alterna donde está la foto por omisión.
    Public Property publngRowidFoto As Integer
    Public Property publngFotoTamano As Integer
    Public Property pubvarFoto As Object
    Public Property pubStrRutaFotoAlterna As String

    Public Event LimpioControl()

    ''' <summary>
    ''' Picture is passed ByRef, so a handler supplies the image by assigning to the argument, which
    ''' writes back into the private Picture field.
    ''' </summary>
    Public Event LeerFotoDB(ByRef Picture As Image)
    Public Event Change()
    Public Event Change_vb6()

    Public Sub New()

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        UserControl_InitProperties()
        ' Both run after InitializeComponent because they set properties on child controls that
        ' must already exist: the base font first, then the button captions.
        UserControl_ReadProperties()
    End Sub

    Private Sub UserControl_InitProperties()
        lblArchivo.Font = MyBase.Font
        txtArchivo.Font = MyBase.Font
        cmdBuscar.Font = MyBase.Font
        cmdCargar.Font = MyBase.Font
        cmdLimpiarFoto.Font = MyBase.Font
        ctlIVFoto.Font = MyBase.Font
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, a failing assignment is skipped and the remaining layout lines
    ''' still run.
    ''' </summary>
    Private Sub ctlFoto_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        Me.fraFoto.Width = Me.Width - 1
        Me.ctlIVFoto.Width = Me.Width
        Me.ctlIVFoto.Height = Me.Height - Me.ctlIVFoto.Top

        ' The text box fills the space left of fraControles, leaving a 3-pixel gap; for example,
        ' fraFoto width 399, fraControles width 120 and txtArchivo left 8 give 399-120-8-3 = 268,
        ' so fraControles then starts at 276.
        Me.txtArchivo.Width = Me.fraFoto.Width - Me.fraControles.Width - Me.txtArchivo.Left - 3
        Me.fraControles.Left = Me.txtArchivo.Left + Me.txtArchivo.Width
    End Sub
    Private Sub UserControl_Terminate()
        Picture = Nothing
        Me.pubvarFoto = Nothing
    End Sub
    Private Sub UserControl_ReadProperties()
        cmdBuscar.Text = "..."
        cmdCargar.Text = "Car&gar"
        cmdLimpiarFoto.Text = "&Limpiar"
    End Sub

    ''' <summary>
    ''' Loading needs a non-blank path, while clearing is allowed when there is either a path or a
    ''' displayed picture.
    ''' </summary>
    Private Sub txtArchivo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtArchivo.TextChanged
        If Not UnoEEGeneral.clsGenerales.GblEsBlanco(Me.txtArchivo.Text) Then
            Me.cmdCargar.Enabled = True
            Me.cmdLimpiarFoto.Enabled = True
        Else
            Me.cmdCargar.Enabled = False
            If Me.ctlIVFoto.Picture IsNot Nothing Then
                Me.cmdLimpiarFoto.Enabled = True
            Else
                Me.cmdLimpiarFoto.Enabled = False
            End If
        End If
    End Sub
    Private Sub cmdBuscar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscar.Click
        On Error GoTo ErrP
        With Me.dlg
            ' CancelError makes Cancel raise an error, so control goes to ErrP and txtArchivo
            ' keeps its previous text.
            .CancelError = True
            'Mostrar solo formatos de imágenes
            .Filter = "Imágenes (jpg, bmp, gif, ico, wmf, emf, jpeg)|*.jpg;*.bmp;*.gif;*.ico;*.wmf;*.emf;*.jpeg;"
            .FilterIndex = 1
            .ShowOpen()
            'validar tamaño del archivo seleccionado
            Const lngMaxTamano As Long = 2108054

            ' Files over 2,108,054 bytes are rejected; for example, a 2,500,000-byte file shows
            ' the message and empties txtArchivo, which through TextChanged disables Cargar.
            If FileLen(.FileName) <= lngMaxTamano Then
                txtArchivo.Text = .FileName
            Else
                MsgBox("El tamaño de la imagen debe ser menor o igual a 2.00 MB (2,108,054 bytes).", MsgBoxStyle.Information, "- Msg:")
                txtArchivo.Text = ""
            End If

        End With
        Exit Sub
' Any error, including a cancelled dialog or a failing FileLen, ends the handler without a
' message.
ErrP:
        Exit Sub
    End Sub

    Private Sub cmdLimpiarFoto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLimpiarFoto.Click
        ' Change is raised before anything is reset, so handlers still see the old picture and
        ' values.
        RaiseEvent Change()

        Me.ctlIVFoto.Picture = Nothing
        Me.txtArchivo.Text = ""
        ' The payload is reset to an empty string, not Nothing, just as LimpiarControl does.
        Me.pubvarFoto = ""
        Me.publngFotoTamano = 0

        RaiseEvent LimpioControl()

        ' Emptying txtArchivo has already run TextChanged with no picture shown; this line sets
        ' the same disabled state explicitly.
        Me.cmdLimpiarFoto.Enabled = False
    End Sub

    ''' <summary>
    ''' Change is raised before the load, so it fires even when reading the file then fails.
    ''' </summary>
    Private Sub cmdCargar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCargar.Click
        On Error GoTo ErrP
        RaiseEvent Change()
        UnoEEGeneral.clsGenerales.GblIconWaitExt()
        Me.ctlIVFoto.Picture = FotoLeerArchivo(Me.txtArchivo.Text)
        ModGenerales.FotoAParameterExt(Me.ctlIVFoto.Picture, Me.publngFotoTamano, Me.pubvarFoto)
        UnoEEGeneral.clsGenerales.GblIconDefaultExt()

        Exit Sub
ErrP:
        ' The error path also restores the default cursor so the wait cursor is not left on
        ' screen.
        UnoEEGeneral.clsGenerales.GblIconDefaultExt()
        MsgBox("No se pudo cargar la imagen: " & Err.Description, MsgBoxStyle.Exclamation, "- Msg:")

    End Sub

    Public Overrides Property Font As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
            Me.lblArchivo.Font = value
            Me.txtArchivo.Font = value
            Me.cmdBuscar.Font = value
            Me.cmdCargar.Font = value
            Me.cmdLimpiarFoto.Font = value
            Me.ctlIVFoto.Font = value
        End Set
    End Property
    ''' <summary>
    ''' The setter only switches the child controls, while the getter returns the base control's own
    ''' state, which the setter does not change.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            lblArchivo.Enabled = value
            txtArchivo.Enabled = value
            cmdBuscar.Enabled = value
            cmdCargar.Enabled = value
            cmdLimpiarFoto.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Exposes the caption of the browse button cmdBuscar; CommandButton2 and CommandButton3 do the
    ''' same for cmdCargar and cmdLimpiarFoto.
    ''' </summary>
    Public Property CommandButton1() As String
        Get
            Return cmdBuscar.Text
        End Get
        Set(ByVal value As String)
            cmdBuscar.Text = value
        End Set
    End Property
    Public Property CommandButton2() As String
        Get
            Return cmdCargar.Text
        End Get
        Set(ByVal value As String)
            cmdCargar.Text = value
        End Set
    End Property
    Public Property CommandButton3() As String
        Get
            Return cmdLimpiarFoto.Text
        End Get
        Set(ByVal value As String)
            cmdLimpiarFoto.Text = value
        End Set
    End Property
    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal value As Long)
            prvLngIDAyuda = value
        End Set
    End Property
    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Property HelpContextId() As Integer
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Integer)
            prvHelpContextId = value
        End Set
    End Property

    ''' <summary>
    ''' These attributes hide the property from the property grid and stop the designer from
    ''' serializing it, so only the pixel Left is stored in designer code.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property LeftVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(ByVal value As Single)
            Me.Left = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    ''' <summary>
    ''' Unlike LeftVb6, Top is converted through the DeducirTamanoPropiedad helpers rather than the
    ''' twips and pixels functions.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property TopVb6 As Single
        Get
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Me.Top = CInt(ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False))
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property WidthVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(ByVal value As Single)
            Me.Width = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property HeightVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(ByVal value As Single)
            Me.Height = ModGenerales.TwipsToPixelsYVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    ''' <summary>
    ''' If no handler assigns a picture, Picture keeps whatever it held before, and that value is
    ''' shown again; any error is swallowed.
    ''' </summary>
    Public Sub LeerFotoDBVb6()
        On Error GoTo ErrP
        ' Leer la foto de la base de datos.
        RaiseEvent LeerFotoDB(Picture)

        Me.ctlIVFoto.Picture = Picture
        ModGenerales.FotoAParameterExt(Me.ctlIVFoto.Picture, Me.publngFotoTamano, Me.pubvarFoto)
        ' The clear button depends on whether the host supplied an image, not on txtArchivo.
        Me.cmdLimpiarFoto.Enabled = CBool(Me.Picture IsNot Nothing)
        Exit Sub
ErrP:

    End Sub

    ''' <summary>
    ''' Only the viewer is updated: publngFotoTamano, pubvarFoto and the buttons stay as they were,
    ''' and on error the old picture remains.
    ''' </summary>
    Public Sub FotoDesdeParameter(ByRef lngFotoTamano As Integer, ByRef varFoto As Object)
        On Error GoTo ErrP
        Me.ctlIVFoto.Picture = ModGenerales.FotoDesdeParameterExt(varFoto, lngFotoTamano)
        Exit Sub
ErrP:

    End Sub

    ''' <summary>
    ''' Unlike cmdLimpiarFoto, this also resets publngRowidFoto, disables Cargar and raises no
    ''' Change event.
    ''' </summary>
    Public Sub LimpiarControl()
        Me.ctlIVFoto.Picture = Nothing
        Me.txtArchivo.Text = ""
        Me.publngRowidFoto = 0
        Me.publngFotoTamano = 0
        Me.pubvarFoto = ""
        RaiseEvent LimpioControl()
        Me.cmdCargar.Enabled = False
        Me.cmdLimpiarFoto.Enabled = False
    End Sub

    Public Function ObtenerVersion() As String
        On Error GoTo ErrP
        ObtenerVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
        Exit Function
ErrP:

    End Function

    ''' <summary>
    ''' Setting the path first runs TextChanged, then the load handler is called directly, which
    ''' shows its own message if loading fails.
    ''' </summary>
    Public Sub CargarRutaAlternaFoto()
        On Error GoTo ErrP
        Me.txtArchivo.Text = Me.pubStrRutaFotoAlterna
        cmdCargar_Click(cmdCargar, New System.EventArgs())
ErrP:

    End Sub

    ''' <summary>
    ''' Relays every Change event as Change_vb6 for hosts that listen for the VB6-style name.
    ''' </summary>
    Private Sub ctlFotoVb6_Change() Handles Me.Change
        RaiseEvent Change_vb6()
    End Sub
End Class
