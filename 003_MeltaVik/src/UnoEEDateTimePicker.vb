' Date-time picker with a stored help context number and an Estilo style that is applied to the
' control through EstiloControl as soon as it is set. Painting is left entirely to the base
' control.
Option Strict Off
Option Explicit On 

Imports clsGeneral.ClsConstantes


Public Class UnoEEDateTimePicker
	
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub


#Region "Variables Generales de Clase"

    ''' <summary>
    ''' Only stored and returned; nothing in this class reads it otherwise.
    ''' </summary>
    Private prvHelpContextId As Integer
    Private prvEnumEstilo As clsGeneral.pubEnumEstilo
#End Region


#Region "Eventos del Control"
    Protected Overrides Sub OnPaint(pvePaint As System.Windows.Forms.PaintEventArgs)
        ' The override adds nothing; drawing is entirely the base picker's.
        MyBase.OnPaint(pvePaint)

    End Sub
#End Region


#Region "Propiedades del Control"

    Public Property HelpContextId() As Integer
        Get
            Return Me.prvHelpContextId
        End Get
        Set(ByVal Value As Integer)
            Me.prvHelpContextId = Value
        End Set
    End Property

    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Return Me.prvEnumEstilo
        End Get
        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            Me.prvEnumEstilo = Value
            ' The field is updated before the style is applied, so the getter already reports the
            ' new value.
            EstiloControl(Me, Value)
        End Set
    End Property
#End Region


End Class
