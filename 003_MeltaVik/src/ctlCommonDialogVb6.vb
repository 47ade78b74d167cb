''' <summary>
''' Reproduces a VB6 common dialog on top of the WinForms OpenFileDialog1, SaveFileDialog1,
''' FontDialog1, ColorDialog1 and PrintDialog1 components. Callers set plain properties and then
''' call a Show method. That method copies the relevant settings into its dialog, shows it, passes
''' the result through RevisarCancelar and copies the accepted choice back into the same properties.
''' Flags turns VB6 flag constants into dialog options that stay set for later Show calls. The
''' VB6-sized position properties convert between twips and pixels through ModGenerales, and
''' assigning Visible always hides the control.
''' </summary>
Public Class ctlCommonDialogVb6
    Private prvCtlFont As Font
    Private prvBlnCancelError As Boolean
    ''' <summary>
    ''' Holds the colour as an OLE integer, the form ShowColor stores after the user accepts.
    ''' </summary>
    Private prvColor As Long
    Private prvIntCopies As Integer
    Private prvStrDefaultExt As String
    Private prvStrDialogTitle As String
    Private prvStrFileName As String
    Private prvStrFilter As String
    Private prvIntFilterIndex As Integer
    Private prvLngFlags As Long
    Private prvBlnFontBold As Boolean
    Private prvBlnItalic As Boolean
    Private prvStrFontName As String
    Private prvSngFontSize As Single
    Private prvBlnFontStrikeThru As Boolean
    Private prvBlnFontUnderLine As Boolean
    Private prvIntFromPage As Integer
    ''' <summary>
    ''' Initial directory handed to the open and save dialogs by ShowOpen and ShowSave.
    ''' </summary>
    Private prvIntDir As String
    Private prvIntMax As Integer
    Private prvIntMin As Integer
    Private prvIntMaxFileSize As Integer
    Private prvIntOrientation As Integer
    Private prvIntToPage As Integer
    Private prvIntHelpCommand As Integer
    Private prvLngHelpContext As Long
    Private prvStrHelpFile As String
    Private prvStrHelpKey As String
    Private prvBlnPrinterDefault As Boolean
    Private prvIntIndex As Short
    Private prvBlncdlOFNAllowMultiselect As Boolean
    Private prvBlnVisible As Boolean


    Private prvObjInicial As Object
    Enum ErrorConstants
        ''' <summary>
        ''' Error number raised by RevisarCancelar when a dialog is cancelled with CancelError on;
        ''' &amp;H7FF3 is 32755.
        ''' </summary>
        cdlCancel = &H7FF3
    End Enum

    Enum FileOpenConstants
        cdlOFNCreatePrompt = &H2000
        cdlOFNAllowMultiselect = &H200
        cdlOFNExplorer = &H80000
        cdlOFNFileMustExist = &H1000
        cdlOFNHelpButton = &H10
        cdlOFNHideReadOnly = &H4
        cdlOFNPathMustExist = &H800
    End Enum

    Enum FontsConstants
        CdlCFBoth = &H3
        ''' <summary>
        ''' Shares the value &amp;H200 with cdlOFNAllowMultiselect, which decides how Flags treats
        ''' it.
        ''' </summary>
        cdlCFApply = &H200
    End Enum

    Enum PrinterConstants
        cdlPDPrintSetup = &H40
    End Enum

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        cmdCommon.Visible = False
        prvObjInicial = Me
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Read only by RevisarCancelar; when True a cancelled dialog raises cdlCancel instead of
    ''' returning normally.
    ''' </summary>
    Public Property CancelError As Boolean
        Get
            Return prvBlnCancelError
        End Get
        Set(value As Boolean)
            prvBlnCancelError = value
        End Set
    End Property

    Public Property Color As Long
        Get
            Return prvColor
        End Get
        Set(value As Long)
            prvColor = value
        End Set
    End Property

    Public Property Copies As Integer
        Get
            Return prvIntCopies
        End Get
        Set(value As Integer)
            prvIntCopies = value
        End Set
    End Property

    Public Property DefaultExt As String
        Get
            Return prvStrDefaultExt
        End Get
        Set(value As String)
            prvStrDefaultExt = value
        End Set
    End Property

    Public Property DialogTitle As String
        Get
            Return prvStrDialogTitle
        End Get
        Set(value As String)
            prvStrDialogTitle = value
        End Set
    End Property

    ''' <summary>
    ''' Written by ShowOpen and ShowSave; only ShowSave also reads it to preset its dialog.
    ''' </summary>
    Public Property FileName As String
        Get
            Return prvStrFileName
        End Get
        Set(value As String)
            prvStrFileName = value
        End Set
    End Property

    ''' <summary>
    ''' Copied as is into the open and save dialogs, whose Filter setter throws ArgumentException
    ''' unless the text is made of "description|pattern" pairs.
    ''' </summary>
    Public Property Filter As String
        Get
            Return prvStrFilter
        End Get
        Set(value As String)
            prvStrFilter = value
        End Set
    End Property

    ''' <summary>
    ''' Copied into FileDialog.FilterIndex, which counts filters from 1.
    ''' </summary>
    Public Property FilterIndex As Integer
        Get
            Return prvIntFilterIndex
        End Get
        Set(value As Integer)
            prvIntFilterIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Each argument is matched by value, in Case order, against the constants below, and switches
    ''' on the matching dialog options. Options are only switched on (ShowReadOnly off) and never
    ''' reset, so they hold for every later Show call. The result is the arithmetic sum of the
    ''' arguments: &amp;H1000 and &amp;H800 give &amp;H1800, as with Or, but a constant passed twice
    ''' is added twice.
    ''' </summary>
    Public Function Flags(ParamArray pArrEnums As Object()) As Long
        Dim oRet = 0

        For Each oEnum In pArrEnums
            Dim xEnum As Object
            xEnum = oEnum
            Select Case xEnum
                ' cdlCFApply has the same value, so it always lands here: either constant sets
                ' both Multiselect and ShowApply, and the cdlCFApply case below is never reached.
                Case FileOpenConstants.cdlOFNAllowMultiselect
                    OpenFileDialog1.Multiselect = True
                    FontDialog1.ShowApply = True
                Case FileOpenConstants.cdlOFNCreatePrompt
                    SaveFileDialog1.CreatePrompt = True
                ' Accepted without changing any dialog, like CdlCFBoth below; both are still added
                ' to the result.
                Case FileOpenConstants.cdlOFNExplorer
                    '//No soportadas en DotNet
                Case FileOpenConstants.cdlOFNPathMustExist
                    OpenFileDialog1.CheckPathExists = True
                    SaveFileDialog1.CheckPathExists = True
                Case FileOpenConstants.cdlOFNFileMustExist
                    OpenFileDialog1.CheckFileExists = True
                Case FileOpenConstants.cdlOFNHelpButton
                    FontDialog1.ShowHelp = True
                    OpenFileDialog1.ShowHelp = True
                    SaveFileDialog1.ShowHelp = True
                    ColorDialog1.ShowHelp = True
                    PrintDialog1.ShowHelp = True
                Case FileOpenConstants.cdlOFNHideReadOnly
                    OpenFileDialog1.ShowReadOnly = False
                Case FontsConstants.cdlCFApply
                    FontDialog1.ShowApply = True
                Case FontsConstants.CdlCFBoth

            End Select
            ' The arguments are Object, so the running sum is built by late-bound addition.
            oRet = oEnum + oRet
        Next
        Return oRet
    End Function

    Public Property Font As Font
        Get
            Return prvCtlFont
        End Get
        Set(value As Font)
            prvCtlFont = value
        End Set
    End Property

    Public Property FontBold As Boolean
        Get
            Return prvBlnFontBold
        End Get
        Set(value As Boolean)
            prvBlnFontBold = value
        End Set
    End Property

    Public Property FontItalic As Boolean
        Get
            Return prvBlnItalic
        End Get
        Set(value As Boolean)
            prvBlnItalic = value
        End Set
    End Property

    Public Property FontName As String
        Get
            Return prvStrFontName
        End Get
        Set(value As String)
            prvStrFontName = value
        End Set
    End Property

    Public Property FontSize As Single
        Get
            Return prvSngFontSize
        End Get
        Set(value As Single)
            prvSngFontSize = value
        End Set
    End Property

    Public Property FontStrikeThru As Boolean
        Get
            Return prvBlnFontStrikeThru
        End Get
        Set(value As Boolean)
            prvBlnFontStrikeThru = value
        End Set
    End Property

    Public Property FontUnderLine As Boolean
        Get
            Return prvBlnFontUnderLine
        End Get
        Set(value As Boolean)
            prvBlnFontUnderLine = value
        End Set
    End Property

    Public Property FromPage As Integer
        Get
            Return prvIntFromPage
        End Get
        Set(value As Integer)
            prvIntFromPage = value
        End Set
    End Property

    Public Property InitDir As String
        Get
            Return prvIntDir
        End Get
        Set(value As String)
            prvIntDir = value
        End Set
    End Property

    Public Property Max As Integer
        Get
            Return prvIntMax
        End Get
        Set(value As Integer)
            prvIntMax = value
        End Set
    End Property

    Public Property Min As Integer
        Get
            Return prvIntMin
        End Get
        Set(value As Integer)
            prvIntMin = value
        End Set
    End Property

    Public Property MaxFileSize As Integer
        Get
            Return prvIntMaxFileSize
        End Get
        Set(value As Integer)
            prvIntMaxFileSize = value
        End Set
    End Property

    Public Property Orientation As Integer
        Get
            Return prvIntOrientation
        End Get
        Set(value As Integer)
            prvIntOrientation = value
        End Set
    End Property

    Public Property ToPage As Integer
        Get
            Return prvIntToPage
        End Get
        Set(value As Integer)
            prvIntToPage = value
        End Set
    End Property

    ''' <summary>
    ''' Gives the number ctlArrayObjectVb6 compares in its late-bound Index lookup when this control
    ''' is one of its elements.
    ''' </summary>
    Public Property Index As Short
        Get
            Return prvIntIndex
        End Get
        Set(value As Short)
            prvIntIndex = value
        End Set
    End Property
    Public Property HelpCommand As Integer
        Get
            Return prvIntHelpCommand
        End Get
        Set(value As Integer)
            prvIntHelpCommand = value
        End Set
    End Property
    Public Property HelpContext As Long
        Get
            Return prvLngHelpContext
        End Get
        Set(value As Long)
            prvLngHelpContext = value
        End Set
    End Property
    Public Property HelpFile As String
        Get
            Return prvStrHelpFile
        End Get
        Set(value As String)
            prvStrHelpFile = value
        End Set
    End Property
    Public Property HelpKey As String
        Get
            Return prvStrHelpKey
        End Get
        Set(value As String)
            prvStrHelpKey = value
        End Set
    End Property
    Public Property PrinterDefault As Boolean
        Get
            Return prvBlnPrinterDefault
        End Get
        Set(value As Boolean)
            prvBlnPrinterDefault = value
        End Set
    End Property


    ''' <summary>
    ''' LeftVb6, TopVb6, WidthVb6 and HeightVb6 let VB6 code work in twips: each getter converts the
    ''' pixel value through ModGenerales and each setter converts back to pixels. They are hidden
    ''' from the designer and not serialized, so only code sets them.
    ''' </summary>
    <ComponentModel.Browsable(False),
    ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property LeftVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(value As Single)
            Me.Left = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    ''' <summary>
    ''' Top goes through the DeducirTamanoPropiedad helpers with the Top kind rather than the X/Y
    ''' twips conversion the other three use.
    ''' </summary>
    <ComponentModel.Browsable(False),
    ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property TopVb6 As Single
        Get
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(value As Single)
            Me.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property
    <ComponentModel.Browsable(False),
    ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property WidthVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(value As Single)
            Me.Width = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property
    <ComponentModel.Browsable(False),
    ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property HeightVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(value As Single)
            Me.Height = ModGenerales.TwipsToPixelsYVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    Public Overloads Property Visible As Boolean
        Get
            Return prvBlnVisible
        End Get
        Set(value As Boolean)
            ' Any assignment hides the control whatever value is given, and the stored field the
            ' getter returns is left unchanged.
            MyBase.Visible = False
        End Set
    End Property

    Public Sub ShowColor()

        With ColorDialog1
            ' The dialog opens on the stored Color, which takes the chosen colour only when the user
            ' accepts. ToOle gives the OLE integer, so pure red becomes 255.
            .Color = ModGenerales.ColorTranslatorVB6(Me.Color)
            ' With CancelError on, RevisarCancelar has already raised cdlCancel; this exit covers
            ' a cancel without it and leaves Color as it was.
            If RevisarCancelar(.ShowDialog()) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Me.Color = ColorTranslator.ToOle(.Color)
        End With

    End Sub

    Public Sub ShowFont()

        With FontDialog1
            ' Opens on the stored font (a name or size never set keeps the dialog's own). Name, bold,
            ' italic, size, strikeout and underline are copied only when the user accepts.
            .Font = New Font(If(FontName, .Font.Name), If(FontSize > 0, FontSize, .Font.Size),
                             If(FontBold, FontStyle.Bold, FontStyle.Regular) Or If(FontItalic, FontStyle.Italic, FontStyle.Regular) Or
                             If(FontStrikeThru, FontStyle.Strikeout, FontStyle.Regular) Or If(FontUnderLine, FontStyle.Underline, FontStyle.Regular))
            If RevisarCancelar(.ShowDialog()) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Me.FontName = .Font.Name
            Me.FontBold = .Font.Bold
            Me.FontItalic = .Font.Italic
            Me.FontSize = .Font.Size
            Me.FontStrikeThru = .Font.Strikeout
            Me.FontUnderLine = .Font.Underline
            ' Keeps the dialog's Font object itself, so the Font property returns the accepted
            ' font.
            prvCtlFont = .Font
        End With

    End Sub

    Public Sub ShowHelp()
    End Sub

    Public Sub ShowOpen()

        With OpenFileDialog1
            ' Settings are copied in on every call, so property changes between calls take effect
            ' on the next ShowOpen.
            .Title = DialogTitle
            .Filter = Filter
            .FilterIndex = FilterIndex
            .DefaultExt = DefaultExt
            .InitialDirectory = InitDir
            ' Always starts with an empty name, so FileName is never used as a preset here.
            .FileName = ""

            ' Makes the dialog restore the process's current directory when it closes, so browsing
            ' does not change relative paths for the rest of the program.
            .RestoreDirectory = True

            ' The result is not checked here. With CancelError a cancel raises cdlCancel at this
            ' point and FileName stays as it was. Without CancelError the code below runs, and
            ' because the name was cleared, FileName becomes an empty string.
            RevisarCancelar(.ShowDialog())

            ' One file gives its full path. Several give VB6's multiselect form: DeducirPath of
            ' the first chosen path, then each file name preceded by a null character, as in X &
            ' Chr(0) & "a.txt" & Chr(0) & "b.txt" for two files.
            If .FileNames.Count <= 1 Then
                FileName = .FileName
            Else
                FileName = ModGenerales.DeducirPath(.FileName) & vbNullChar & String.Join(vbNullChar, .SafeFileNames)
            End If

        End With
    End Sub

    Public Sub ShowPrinter()
        With PrintDialog1
            ' Shows the print dialog with whatever settings it already holds; nothing is copied
            ' between it and this control's properties, and the result matters only for the
            ' CancelError rule.
            RevisarCancelar(.ShowDialog())
        End With
    End Sub

    Public Sub ShowSave()

        With SaveFileDialog1
            .Title = DialogTitle
            ' Preset from FileName. On a cancel the dialog keeps this name, so FileName is
            ' unchanged; with CancelError the cancel raises cdlCancel as in ShowOpen.
            .FileName = FileName
            .Filter = Filter
            .FilterIndex = FilterIndex
            .DefaultExt = DefaultExt
            .InitialDirectory = InitDir
            .RestoreDirectory = True

            RevisarCancelar(.ShowDialog())
            ' After an accept this is the full path chosen, with DefaultExt added by the dialog
            ' when the user typed no extension.
            FileName = .FileName
        End With

    End Sub

    ''' <summary>
    ''' With CancelError, a cancel raises error number cdlCancel to the caller, with the message read from
    ''' control string resource 100; every Show method goes through here. Returns the dialog's result.
    ''' </summary>
    Private Function RevisarCancelar(ByVal oRet As DialogResult) As DialogResult
        ' And evaluates both sides; any other result, or CancelError off, goes back to the caller
        ' unchanged.
        If oRet = Windows.Forms.DialogResult.Cancel And (CancelError) Then
            Dim strMessage As String
            strMessage = ModGenerales.GblLeerRecursoCadenaControles(100L, False)
            ' Err.Raise leaves this method and the Show method that called it, so the caller's
            ' error handler receives number 32755 with source Cancelar.
            Err.Raise(ErrorConstants.cdlCancel, "Cancelar", strMessage)
        End If
        Return oRet
    End Function

End Class
