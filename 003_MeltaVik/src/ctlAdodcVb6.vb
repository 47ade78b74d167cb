' Presents the underlying data control with a VB6-style interface. Colours are exposed as OLE
' colour numbers and position and size in twips. Help ids and an index are kept in fields. The
' base control's move, error and record-change events are raised again under _vb6 names. Colour
' and twip conversions are done by ModGenerales helpers. Each event handler forwards its ByRef
' arguments, so changes made by subscribers reach the base control's raise.
Imports System.ComponentModel

Public Class ctlAdodcVb6
  Implements IControlVb6

  Public Sub New()
    ' Llamada necesaria para el diseñador.
    InitializeComponent()
  End Sub

#Region "Nuevas Propiedades Vb6"

  Public Event WillMove_vb6(ByVal adReason As MeltaVik.ctlAdodc.EventReasonEnum, ByRef adStatus As MeltaVik.ctlAdodc.EventStatusEnum, ByVal pRecordset As UnoEEDatos.clsRecordset)
  Public Event MoveComplete_vb6(ByVal adReason As MeltaVik.ctlAdodc.EventReasonEnum, ByVal pError As System.Data.Common.DbException, ByRef adStatus As MeltaVik.ctlAdodc.EventStatusEnum, ByVal pRecordset As UnoEEDatos.clsRecordset)
  Public Event Error_vb6(ByVal ErrorNumber As Integer, ByRef Description As String, ByVal Scode As Integer, ByVal Source As String, ByVal HelpFile As String, ByVal HelpContext As Integer, ByRef fCancelDisplay As Boolean)
  Public Event RecordChangeComplete_vb6(ByVal adReason As MeltaVik.ctlAdodc.EventReasonEnum, ByVal cRecords As Integer, ByVal pError As System.Data.Common.DbException, ByRef adStatus As MeltaVik.ctlAdodc.EventStatusEnum, ByVal pRecordset As UnoEEDatos.clsRecordset)

#End Region

#Region "Propiedades Vb6"

  ''' <summary>
  ''' These plain fields back WhatsThisHelpID, Index and HelpContextId. Nothing in the control reads
  ''' them itself.
  ''' </summary>
  Private prvLngIDAyuda As Long
  Private prvIntIndex As Short
  Private prvHelpContextId As Integer

  Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
    Get
      ' The getter converts the base Color with ToOle, and the setter converts back with
      ' ColorTranslatorVB6. The two directions must stay inverse, or reading after writing returns
      ' a different number.
      BackColor = System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
    End Get
    Set(ByVal Value As Long)
      MyBase.BackColor = ModGenerales.ColorTranslatorVB6(Value)
    End Set
  End Property

  Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
    Get
      ForeColor = System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
    End Get
    Set(ByVal Value As Long)
      MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(Value)
    End Set
  End Property

  Public Property WhatsThisHelpID() As Long
    Get
      Return prvLngIDAyuda
    End Get
    Set(ByVal Value As Long)
      prvLngIDAyuda = Value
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

  ''' <summary>
  ''' The property is declared Long but stored in an Integer. CInt raises OverflowException for
  ''' values outside the Integer range.
  ''' </summary>
  Public Property HelpContextId() As Long
    Get
      Return prvHelpContextId
    End Get
    Set(ByVal value As Long)
      prvHelpContextId = CInt(value)
    End Set
  End Property

  Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
    Get
      Return MyBase.Enabled
    End Get
    Set(ByVal value As Boolean)
      MyBase.Enabled = value
    End Set
  End Property

  Public Shadows Property Font() As System.Drawing.Font Implements IControlVb6.Font
    Get
      Return MyBase.Font
    End Get
    Set(ByVal Value As System.Drawing.Font)
      MyBase.Font = Value
    End Set
  End Property

  ''' <summary>
  ''' The twip properties are hidden from the property grid and from serialization. Only the pixel
  ''' Left/Top/Width/Height values are persisted, and these views are computed from them.
  ''' </summary>
  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property LeftVb6() As Single
    Get
      Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)
    End Get
    Set(ByVal value As Single)
      ' CInt rounds the twip value before conversion, so 1500.6 is converted as 1501. Left passes
      ' the "Ninguno" kind with 0 as the current size.
      MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
    End Set
  End Property

  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property TopVb6() As Single
    Get
      ' Top uses the DeducirTamanoPropiedad helper pair instead of the twip/pixel pair used by
      ' Left. A change to one coordinate's conversion therefore does not carry over to the other.
      Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
    End Get
    Set(ByVal value As Single)
      MyBase.Top = CInt(ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False))
    End Set
  End Property

  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property WidthVb6() As Single
    Get
      Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Width)
    End Get
    Set(ByVal value As Single)
      ' Width and Height also pass the current pixel size. This gives the helper the existing
      ' value alongside the requested twips.
      MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
    End Set
  End Property

  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property HeightVb6() As Single
    Get
      Return ModGenerales.PixelsToTwipsYVb6(Me, MyBase.Height)
    End Get
    Set(ByVal value As Single)
      MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
    End Set
  End Property

#End Region

  Private Sub ctlAdodcVb6_WillMove(ByVal adReason As MeltaVik.ctlAdodc.EventReasonEnum, ByRef adStatus As MeltaVik.ctlAdodc.EventStatusEnum, ByVal pRecordset As UnoEEDatos.clsRecordset) Handles MyBase.WillMove
    ' adStatus is ByRef at both ends, so a subscriber that sets it changes the status the base
    ' control sees after the event.
    RaiseEvent WillMove_vb6(adReason, adStatus, pRecordset)
  End Sub

  Private Sub ctlAdodcVb6_MoveComplete(ByVal adReason As MeltaVik.ctlAdodc.EventReasonEnum, ByVal pError As Object, ByRef adStatus As MeltaVik.ctlAdodc.EventStatusEnum, ByVal pRecordset As UnoEEDatos.clsRecordset) Handles MyBase.MoveComplete
    ' pError is an Object, so GetException is resolved late-bound at run time. Its result is
    ' converted to DbException when passed on.
    If pError.GetException IsNot Nothing Then
      RaiseEvent MoveComplete_vb6(adReason, pError.GetException, adStatus, pRecordset)
    Else
      RaiseEvent MoveComplete_vb6(adReason, Nothing, adStatus, pRecordset)
    End If
  End Sub

  Private Sub ctlAdodcVb6_AdodcError(ByVal ErrorNumber As Integer, ByRef Description As String, ByVal Scode As Integer, ByVal Source As String, ByVal HelpFile As String, ByVal HelpContext As Integer, ByRef fCancelDisplay As Boolean) Handles MyBase.AdodcError
    ' Description and fCancelDisplay are passed by reference. Subscribers can rewrite the message
    ' or suppress its display through them.
    RaiseEvent Error_vb6(ErrorNumber, Description, Scode, Source, HelpFile, HelpContext, fCancelDisplay)
  End Sub

  Private Sub ctlAdodcVb6_RecordChangeComplete(ByVal adReason As MeltaVik.ctlAdodc.EventReasonEnum, ByVal cRecords As Integer, ByVal pError As Object, ByRef adStatus As MeltaVik.ctlAdodc.EventStatusEnum, ByVal pRecordset As UnoEEDatos.clsRecordset) Handles MyBase.RecordChangeComplete
    ' The result of GetException is passed on as the DbException argument, with the same
    ' late-bound call as in MoveComplete.
    RaiseEvent RecordChangeComplete_vb6(adReason, cRecords, pError.GetException, adStatus, pRecordset)
  End Sub

End Class
