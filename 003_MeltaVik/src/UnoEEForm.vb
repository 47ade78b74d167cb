' Base form holding help settings and an Estilo style that is applied to the form through
' EstiloControl whenever it is set. Help context and what's-this values are simply stored and
' returned, with no behaviour attached in this class. The form always takes activation when shown,
' because ShowWithoutActivation is overridden to return False.
Option Strict Off
Option Explicit On 

Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Object
Imports clsGeneral.ClsConstantes

Public Class UnoEEForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Variables Generales de Clase"
    ''' <summary>
    ''' Help context number, returned by HelpContextID as given.
    ''' </summary>
    Dim prvIntHelpContextID As Integer
    ''' <summary>
    ''' Flag returned by WhatsThisHelp; nothing in this class acts on it.
    ''' </summary>
    Dim prvBlnWhatsThisHelp As Boolean
    Dim prvEnumEstilo As clsGeneral.pubEnumEstilo
    Dim prvblnShowWithoutActivation As Boolean = False
#End Region
#Region "Eventos del Control"

#End Region


#Region "Propiedades del Control"
    Public Property HelpContextID() As Integer
        Get
            HelpContextID = prvIntHelpContextID
        End Get
        Set(ByVal Value As Integer)
            prvIntHelpContextID = Value
        End Set
    End Property


    Public Property WhatsThisHelp() As Boolean
        Get
            WhatsThisHelp = prvBlnWhatsThisHelp
        End Get
        Set(ByVal Value As Boolean)
            prvBlnWhatsThisHelp = Value
        End Set
    End Property


    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Estilo = Me.prvEnumEstilo
        End Get
        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            Me.prvEnumEstilo = Value
            ' Setting the property repaints the style immediately, so assigning the same value
            ' again re-applies it.
            EstiloControl(Me, Value)
        End Set
    End Property

    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            ' False means showing this form, or a derived one, gives it focus.
            Return False
        End Get
    End Property
#End Region

End Class
