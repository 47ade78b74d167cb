' Wraps UnoEEDateTimePicker so code written to VB6 conventions can drive it. Colours travel as OLE
' integers, position and size as twips, and VB6-style events are re-raised from the WinForms
' change, key, focus and validation events. The date is kept in several places that the setters
' update together: the base Value the control shows, prvObjDate returned by Value, the text
' prvStrDateVb6 returned by ValueVb6, and the cached Day, Month and Year parts. Each programmatic
' setter clears prvBlnEjecutarChange before writing the base Value and sets it again afterwards,
' so the ValueChanged handler does not treat those writes as user changes.
' LeerFechaSegunFormatoDefecto and LeerFechaSegunFormato use Format to decide whether the time of
' day survives.
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports UnoEEGeneral

Partial Public Class UnoEEDateTimePickerVb6
    Inherits UnoEEDateTimePicker
    Implements IControlVb6
    Implements IControlDataVb6

    Public Event Change_vb6()

    Public Event ChangeArray_vb6(ByRef Index As Short)

    Public Event CloseUp_vb6()

    Public Event KeyPress_vb6(ByRef KeyAscii As Short)

    Public Event LostFocus_vb6()

    Public Event LostFocusArray_vb6(ByRef Index As Short)

    Public Event Validate_vb6(ByRef Cancel As Boolean)

    Public Event GotFocus_vb6()

    Public Event GotFocusArray_vb6(ByRef Index As Short)

    Public Event CallbackKeyDown_vb6(ByVal KeyCode As Short, ByVal Shift As Short, ByVal CallbackField As String, ByRef CallbackDate As Date)

    Public Event Click_vb6()

    Public Event KeyUp_vb6(ByRef KeyCode As Short, ByRef Shift As Short)

    Public Sub New()
        MyBase.New()

        Me.components = New System.ComponentModel.Container

        InitializeComponent()

        prvLngIDAyuda = 0
        prvIntIndex = 0
        Me.HelpContextId = 0
        ' Gives ValueVb6 a readable default text before any assignment. prvObjDate stays Nothing,
        ' so Value reads Nothing until it is set. Day, Month, Year, Hour and Minute also read
        ' Nothing until then. prvStrFormatoDate is already filled because field initializers run
        ' before this body.
        prvStrDateVb6 = LeerFechaSegunFormatoDefecto.ToString(prvStrFormatoDate)

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        MyBase.OnPaint(e)

    End Sub

#Region "Propiedades UserControl"

    'Viene de un Control de Microsoft que ya está integrado y, para conservar la compatibilidad con versiones anteriores
    'Para este UserControl necesitamos que el parámetro color sea de tipo Long y la propiedad BackColor sea de tipo Long

    Public Property BackColor() As Long Implements IControlVb6.BackColor

        Get
            ' ColorTranslator.ToOle yields an Integer OLE colour, which is widened here to the
            ' Long that the VB6-facing interface expects.
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set

    End Property

    Public Property ForeColor() As Long Implements IControlVb6.ForeColor

        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set

    End Property

    Public Overloads Property Font() As Font Implements IControlVb6.Font

        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            MyBase.Font = Value
        End Set

    End Property

    Public Overloads Property Enabled() As Boolean Implements IControlVb6.Enabled

        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set

    End Property

    Dim prvLngIDAyuda As Long
    Public Property WhatsThisHelpID() As Long

        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set

    End Property

    Dim prvIntIndex As Short
    Public Property Index() As Short

        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set

    End Property


    Public Overloads Property HelpContextId() As Long
        Get
            Return MyBase.HelpContextId
        End Get
        Set(ByVal value As Long)
            ' CInt throws OverflowException for values outside the Integer range, although the
            ' property accepts a Long.
            MyBase.HelpContextId = CInt(value)
        End Set
    End Property


#End Region
#Region "Propiedad Datafield"
    Dim prvStrDataField As String
    Public Property DataField() As String Implements IControlDataVb6.DataField
        Get
            Return prvStrDataField
        End Get
        Set(ByVal value As String)
            prvStrDataField = value
        End Set
    End Property

#End Region
#Region "Propiedad DataFormat"
    Dim prvStrDataFormat As String
    Public Property DataFormat() As String Implements IControlDataVb6.DataFormat
        Get
            Return prvStrDataFormat
        End Get
        Set(ByVal value As String)
            prvStrDataFormat = value
        End Set
    End Property

#End Region
#Region "Propiedad DataMember"
    Public Property DataMember() As String Implements IControlDataVb6.DataMember
        Get
            ' This property does not store anything: the getter always returns an empty string and
            ' the setter discards its value.
            Return ""
        End Get
        Set(ByVal value As String)
        End Set
    End Property

#End Region
#Region "Propiedad DataSource"
    Dim prvObjDataSource As Object
    Public Property DataSource() As Object Implements IControlDataVb6.DataSource
        Get
            Return Me.prvObjDataSource
        End Get
        Set(ByVal value As Object)
            Me.prvObjDataSource = value
        End Set
    End Property
    ''' <summary>
    ''' Only this field, and not the DataSource object, controls whether the Value setter reformats
    ''' prvObjDate with DataFormat. Setting DataSource directly leaves it empty.
    ''' </summary>
    Dim prvStrDataSource As String
    Public Property DataSourceVb6() As String
        Get
            Return prvStrDataSource
        End Get
        Set(ByVal value As String)
            prvStrDataSource = value
            ' Mirrors the text into the DataSource object, so DataSource then returns this string.
            Me.prvObjDataSource = prvStrDataSource
        End Set
    End Property

#End Region
#Region "Propiedad MaxDate"

    Public Overloads Property MaxDate() As Date
        Get
            Return MyBase.MaxDate
        End Get
        Set(ByVal value As Date)
            ' Both branches of LeerFechaSegunFormato are followed by ToLongDateString. MaxDateVb6
            ' therefore always receives a long date string with no time part.
            MyBase.MaxDate = MaxDateVb6(LeerFechaSegunFormato(value).ToLongDateString())
        End Set
    End Property

#End Region
#Region "Propiedad MinDate"

    Public Overloads Property MinDate() As Date
        Get
            Return MyBase.MinDate
        End Get
        Set(ByVal value As Date)
            ' Same conversion as MaxDate: the time is dropped, and the long date text goes through
            ' MinDateVb6.
            MyBase.MinDate = MinDateVb6(LeerFechaSegunFormato(value).ToLongDateString())
        End Set
    End Property

#End Region
#Region "Propiedad Format"

    Public Overloads Property Format() As DateTimePickerFormat
        Get
            ' Reading this property has a side effect. In Time mode it switches the control to the
            ' up-down spinner. Because LeerFechaSegunFormatoDefecto and LeerFechaSegunFormato read
            ' Format, every Value or ValueVb6 assignment can trigger it.
            If MyBase.Format = DateTimePickerFormat.Time Then
                ShowUpDown = True
            End If
            Return MyBase.Format
        End Get
        Set(ByVal value As DateTimePickerFormat)
            MyBase.Format = value
        End Set
    End Property

#End Region
#Region "Propiedad Value"
    ''' <summary>
    ''' Gate for the ValueChanged handler. The setters in this class set it False while they write
    ''' the base Value and set it True once their own state is consistent.
    ''' </summary>
    Dim prvBlnEjecutarChange As Boolean = True
    ''' <summary>
    ''' Set when Value is assigned zero. It makes the Value getter return Nothing. Only the Value
    ''' setter clears it; ValueVb6 and the date-part setters do not.
    ''' </summary>
    Dim prvBlnAsignacionCero As Boolean = False
    ''' <summary>
    ''' Can hold a Date, a formatted date String, or the result of GblFormatVb6, depending on which
    ''' setter ran last.
    ''' </summary>
    Dim prvObjDate As Object

    Public Overloads Property Value() As Object
        Get
            ' A zero assignment is reported as Nothing, even though the control still shows a
            ' date.
            If prvBlnAsignacionCero Then
                Return Nothing
            End If
            Return prvObjDate
        End Get
        Set(ByVal value As Object)
            Dim blnResultadoConversionFecha As Boolean = False
            prvBlnAsignacionCero = False
            ' Suppresses the re-entrant ValueChanged call that the MyBase.Value writes below would
            ' otherwise turn into a second Value assignment and a Change_vb6 event.
            prvBlnEjecutarChange = False
            ' Or does not short-circuit, so all three emptiness tests run. Is String.Empty
            ' compares references, not text.
            If value Is Nothing Or value Is String.Empty Or clsGenerales.GblCompararConIgualNothing(value) Then
                If IsNumeric(value) Then
                    If value = 0 Then
                        prvBlnAsignacionCero = True
                    End If
                End If
                ' An empty assignment unchecks the control. The shown date is reset to the default
                ' for the current Format (now, or today without time), so something valid is still
                ' displayed.
                Me.Checked = False
                MyBase.Value = LeerFechaSegunFormatoDefecto()
                prvObjDate = MyBase.Value
                prvStrDateVb6 = LeerFechaSegunFormatoDefecto.ToString(prvStrFormatoDate)
            Else
                If value.GetType() Is GetType(String) Then
                    ' The Date argument is a function result passed ByRef, so TryParse writes into
                    ' a temporary and the parsed date is discarded. Only the success flag is used.
                    blnResultadoConversionFecha = DateTime.TryParse(value, LeerFechaSegunFormatoDefecto())
                    If blnResultadoConversionFecha Then
                        ' With implicit conversions, the string becomes a Date,
                        ' LeerFechaSegunFormato may drop the time, and the result is turned back
                        ' into text for Parse. For example, text with 14:30 in a non-Time format
                        ' ends up at 00:00.
                        prvObjDate = DateTime.Parse(LeerFechaSegunFormato(value))
                        MyBase.Value = DateTime.Parse(LeerFechaSegunFormato(value))
                    Else
                        ' Only one retry is made, on the text returned by IntercambiarFechaString.
                        ' If that also fails, the fallback below is used.
                        value = IntercambiarFechaString(value)
                        blnResultadoConversionFecha = DateTime.TryParse(value, LeerFechaSegunFormatoDefecto())
                        If blnResultadoConversionFecha Then
                            prvObjDate = DateTime.Parse(LeerFechaSegunFormato(value))
                            MyBase.Value = DateTime.Parse(LeerFechaSegunFormato(value))
                        Else
                            ' In this fallback, prvObjDate holds text rather than a Date, so Value
                            ' then returns a String.
                            prvObjDate = LeerFechaSegunFormatoDefecto.ToString(prvStrFormatoDate)
                            MyBase.Value = LeerFechaSegunFormatoDefecto()
                        End If
                    End If
                ElseIf value.GetType() Is GetType(Date) Then
                    prvObjDate = LeerFechaSegunFormato(value)
                    ' The raw value is compared against MinDate. An earlier date puts MinDate on
                    ' screen while prvObjDate keeps the requested date, so Value and the display
                    ' differ.
                    If value < MyBase.MinDate Then
                        MyBase.Value = MyBase.MinDate
                    Else
                        MyBase.Value = CDate(prvObjDate)
                    End If
                ElseIf IsNumeric(value) Then
                    If value = 0 Then
                        prvBlnAsignacionCero = True
                    End If
                ElseIf TypeOf value Is DateTimePicker Then
                    ' Copies the date from another picker through late binding and applies the
                    ' same MinDate rule.
                    prvObjDate = LeerFechaSegunFormato(value.Value)
                    If (prvObjDate < MyBase.MinDate) Then
                        MyBase.Value = MyBase.MinDate
                    Else
                        MyBase.Value = CDate(prvObjDate)
                    End If
                End If
                prvStrDateVb6 = prvObjDate.ToString
            End If
            ' The Day, Month and Year caches follow the shown date, not prvObjDate. Hour and
            ' Minute are refreshed only by their own setters.
            Me.prvObjDay = MyBase.Value.Day
            Me.prvObjMonth = MyBase.Value.Month
            Me.prvObjYear = MyBase.Value.Year

            If Not String.IsNullOrEmpty(prvStrDataSource) And Not String.IsNullOrEmpty(prvStrDataField) Then
                ' When bound through DataSourceVb6 and DataField, Value returns the date formatted
                ' with DataFormat instead of a Date.
                prvObjDate = clsGenerales.GblFormatVb6(DirectCast(MyBase.Value, Object), prvStrDataFormat)
            End If
            prvBlnEjecutarChange = True

        End Set
    End Property

#End Region
#Region "Propiedad Valor"
    ''' <summary>
    ''' Backing text for ValueVb6. It is also written by Value and by the date-part setters, in the
    ''' culture's default Date-to-String form.
    ''' </summary>
    Dim prvStrDateVb6 As String
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ValueVb6() As String
        Get
            Return prvStrDateVb6
        End Get
        Set(ByVal value As String)
            Dim blnResultadoConversionFecha As Boolean = False
            prvBlnEjecutarChange = False
            ' VB string equality treats Nothing as equal to an empty string, so Nothing also takes
            ' this branch.
            If value = String.Empty Then
                ' With a visible, unchecked checkbox, the empty text is kept as is and the shown
                ' date is left alone. Otherwise an empty assignment becomes the default date.
                If Me.ShowCheckBox And Not Me.Checked Then
                    prvStrDateVb6 = value
                Else
                    prvStrDateVb6 = LeerFechaSegunFormatoDefecto.ToString(prvStrFormatoDate)
                    MyBase.Value = LeerFechaSegunFormatoDefecto()
                End If
            Else
                Try
                    blnResultadoConversionFecha = DateTime.TryParse(value, LeerFechaSegunFormatoDefecto())
                    If blnResultadoConversionFecha Then
                        ' The stored text is the converted Date's string form, not the caller's
                        ' own text, so callers can read back a different layout than they wrote.
                        prvStrDateVb6 = LeerFechaSegunFormato(value)
                        MyBase.Value = DateTime.Parse(LeerFechaSegunFormato(value))
                    Else
                        value = IntercambiarFechaString(value)
                        blnResultadoConversionFecha = DateTime.TryParse(value, LeerFechaSegunFormatoDefecto())
                        If blnResultadoConversionFecha Then
                            prvStrDateVb6 = LeerFechaSegunFormato(value)
                            MyBase.Value = DateTime.Parse(LeerFechaSegunFormato(value))
                        Else
                            prvStrDateVb6 = LeerFechaSegunFormatoDefecto.ToString(prvStrFormatoDate)
                            ' This text was just produced with prvStrFormatoDate in the current
                            ' culture, so Parse reads it back in that culture.
                            MyBase.Value = DateTime.Parse(prvStrDateVb6)
                        End If
                    End If
                Catch ex As Exception
                    prvStrDateVb6 = LeerFechaSegunFormatoDefecto.ToString(prvStrFormatoDate)
                    MyBase.Value = DateTime.Parse(prvStrDateVb6)
                End Try
            End If
            ' prvObjDate becomes the same text, so Value returns a String after this setter runs.
            prvObjDate = prvStrDateVb6
            prvObjDay = MyBase.Value.Day
            prvObjMonth = MyBase.Value.Month
            prvObjYear = MyBase.Value.Year
            Me.Refresh()
            prvBlnEjecutarChange = True
        End Set
    End Property

#End Region

#Region "Propiedades de compatibilidad Vb6"

    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6() As Single
        Get
            ' Left reads and writes through the shared twips helpers. Width passes its current
            ' pixel value to the helper, while Left passes 0.
            Return PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(ByVal value As Single)
            MyBase.Left = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6() As Single
        Get
            ' Top goes through the DeducirTamanoPropiedad helpers rather than the twips conversion
            ' used for Left.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            MyBase.Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property

    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal value As Single)
            MyBase.Width = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal value As Single)
            MyBase.Height = TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property Container() As Object
        Get
            Return MyBase.Parent
        End Get
        Set(ByVal value As Object)
            ' CType throws InvalidCastException when the value is not a Control. Nothing detaches
            ' the picker from its parent.
            MyBase.Parent = CType(value, Control)
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property CheckBox() As Boolean
        Get
            Return MyBase.ShowCheckBox
        End Get
        Set(ByVal value As Boolean)
            MyBase.ShowCheckBox = value
        End Set
    End Property

#End Region
#Region "Propiedades extendidas fecha - Vb6"

    Dim prvObjDay As Object
    Public Property Day() As Object
        Get
            Return prvObjDay
        End Get
        Set(ByVal value As Object)
            Try
                Me.prvBlnEjecutarChange = False
                Dim dtmHoraFinal As Date = MyBase.Value
                ' The Object is converted to String for this test. Nothing or empty text keeps the
                ' current day, and a numeric day such as 15 becomes "15" and passes.
                If Not String.IsNullOrEmpty(value) Then
                    Me.prvObjDay = value
                Else
                    Me.prvObjDay = MyBase.Value.Day
                End If
                Dim intDiasMonth As Integer = Date.DaysInMonth(dtmHoraFinal.Year, dtmHoraFinal.Month)
                ' Days past the end of the month are clamped. For example, 31 in a 30-day month
                ' gives day 30, and after Me.Value runs the Day getter returns 30.
                If Me.prvObjDay <= intDiasMonth Then
                    MyBase.Value = New Date(dtmHoraFinal.Year, dtmHoraFinal.Month, prvObjDay, dtmHoraFinal.Hour, dtmHoraFinal.Minute, dtmHoraFinal.Second)
                Else
                    MyBase.Value = New Date(dtmHoraFinal.Year, dtmHoraFinal.Month, intDiasMonth, dtmHoraFinal.Hour, dtmHoraFinal.Minute, dtmHoraFinal.Second)
                End If
                ' Re-enters the Value setter. In non-Time and non-Custom formats this resets the
                ' time to midnight, refreshes the Day, Month and Year caches, and sets
                ' prvBlnEjecutarChange back to True.
                Me.Value = MyBase.Value
                ' Replaces whatever the Value setter stored, including any DataFormat result, with
                ' the plain Date.
                Me.prvObjDate = MyBase.Value
                Me.prvStrDateVb6 = Me.prvObjDate.ToString
            Catch ex As Exception
                ' The flag is restored before the message box so that later user edits still raise
                ' Change_vb6. By this point, prvObjDay already holds the rejected value while the
                ' control keeps its previous date.
                Me.prvBlnEjecutarChange = True
                MessageBox.Show(ex.Message, "Error Dia", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Me.Refresh()
            Me.prvBlnEjecutarChange = True
        End Set
    End Property

    ''' <summary>
    ''' Getter and setter share this text. The tooltip argument only decides whether the text is
    ''' also registered with that tooltip component.
    ''' </summary>
    Dim prvStrTooltip As String
    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property [ToolTipText](Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(ByVal value As String)
            If Not pToolTip Is Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property

    Dim prvObjYear As Object
    Public Property Year() As Object
        Get
            Return prvObjYear
        End Get
        Set(ByVal value As Object)
            Try
                Me.prvBlnEjecutarChange = False
                Dim dtmHoraFinal As Date = MyBase.Value
                If Not String.IsNullOrEmpty(value) Then
                    Me.prvObjYear = value
                Else
                    Me.prvObjYear = MyBase.Value.Year
                End If
                ' The year is not clamped. Day 29 of month 2 moved to a year that is not a leap
                ' year makes New Date throw, which ends in the message box.
                MyBase.Value = New Date(Me.prvObjYear, dtmHoraFinal.Month, dtmHoraFinal.Day, dtmHoraFinal.Hour, dtmHoraFinal.Minute, dtmHoraFinal.Second)
                Me.Value = MyBase.Value
                Me.prvObjDate = MyBase.Value
                Me.prvStrDateVb6 = Me.prvObjDate.ToString
            Catch ex As Exception
                Me.prvBlnEjecutarChange = True
                MessageBox.Show(ex.Message, "Error Año", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Me.Refresh()
            Me.prvBlnEjecutarChange = True
        End Set
    End Property

    Dim prvObjMonth As Object
    Public Property Month() As Object
        Get
            Return prvObjMonth
        End Get
        Set(ByVal value As Object)
            Try
                Me.prvBlnEjecutarChange = False
                Dim dtmHoraFinal As Date = MyBase.Value
                If Not String.IsNullOrEmpty(value) Then
                    Me.prvObjMonth = value
                Else
                    Me.prvObjMonth = MyBase.Value.Month
                End If
                ' The day is not clamped when the month changes. For example, day 31 with the
                ' month set to 4 throws and shows the message box.
                MyBase.Value = New Date(dtmHoraFinal.Year, Me.prvObjMonth, dtmHoraFinal.Day, dtmHoraFinal.Hour, dtmHoraFinal.Minute, dtmHoraFinal.Second)
                Me.Value = MyBase.Value
                Me.prvObjDate = MyBase.Value
                Me.prvStrDateVb6 = Me.prvObjDate.ToString
            Catch ex As Exception
                Me.prvBlnEjecutarChange = True
                MessageBox.Show(ex.Message, "Error Mes", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Me.Refresh()
            Me.prvBlnEjecutarChange = True
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until the Hour setter runs. Neither the constructor nor the Value setters fill
    ''' it.
    ''' </summary>
    Dim prvObjHour As Object
    Public Property Hour() As Object
        Get
            Return prvObjHour
        End Get
        Set(ByVal value As Object)
            Try
                Me.prvBlnEjecutarChange = False
                Dim dtmHoraFinal As Date = MyBase.Value
                If Not String.IsNullOrEmpty(value) Then
                    Me.prvObjHour = value
                Else
                    Me.prvObjHour = MyBase.Value.Hour
                End If
                MyBase.Value = New Date(dtmHoraFinal.Year, dtmHoraFinal.Month, dtmHoraFinal.Day, Me.prvObjHour, dtmHoraFinal.Minute, dtmHoraFinal.Second)
                ' In Date formats, the Value setter strips the time again. The new hour therefore
                ' lasts on screen only in Time or Custom format, while prvObjHour keeps the
                ' requested hour.
                Me.Value = MyBase.Value
                Me.prvObjDate = MyBase.Value
                Me.prvStrDateVb6 = Me.prvObjDate.ToString
            Catch ex As Exception
                Me.prvBlnEjecutarChange = True
                MessageBox.Show(ex.Message, "Error Hora", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Me.Refresh()
            Me.prvBlnEjecutarChange = True
        End Set
    End Property

    Dim prvObjMinute As Object
    Public Property Minute() As Object
        Get
            Return prvObjMinute
        End Get
        Set(ByVal value As Object)
            Try
                Me.prvBlnEjecutarChange = False
                Dim dtmHoraFinal As Date = MyBase.Value
                If Not String.IsNullOrEmpty(value) Then
                    Me.prvObjMinute = value
                Else
                    Me.prvObjMinute = MyBase.Value.Minute
                End If
                MyBase.Value = New Date(dtmHoraFinal.Year, dtmHoraFinal.Month, dtmHoraFinal.Day, dtmHoraFinal.Hour, Me.prvObjMinute, dtmHoraFinal.Second)
                ' As with Hour, the Value setter drops the new minute unless Format is Time or
                ' Custom.
                Me.Value = MyBase.Value
                Me.prvObjDate = MyBase.Value
                Me.prvStrDateVb6 = Me.prvObjDate.ToString
            Catch ex As Exception
                Me.prvBlnEjecutarChange = True
                MessageBox.Show(ex.Message, "Error Minuto", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Me.Refresh()
            Me.prvBlnEjecutarChange = True
        End Set
    End Property

#End Region
#Region "Propiedades extendidas - Vb6"

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property CalendarBackColor() As Integer
        Get
            ' Same OLE integer conversion as BackColor, but typed as Integer.
            Return ColorTranslator.ToOle(Me.CalendarMonthBackground)
        End Get
        Set(ByVal value As Integer)
            Me.CalendarMonthBackground = ColorTranslatorVB6(value)
        End Set
    End Property


#End Region
#Region "Eventos de Usercontrol"

    Private Sub UnoEEDateTimePickerVb6_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ValueChanged

        ' GenerarEventoControl can veto every VB6 event raised from this handler, as it does in
        ' the focus and validation handlers.
        If Not GenerarEventoControl(Me) Then
            Exit Sub
        End If
        ' False while one of this class's setters is writing the base Value, so only other
        ' changes, such as user edits, get past this point.
        If prvBlnEjecutarChange Then
            If Me.Checked Then
                ' Feeds the shown date back through the Value setter, which updates prvObjDate,
                ' prvStrDateVb6 and the date-part caches before handlers see Change_vb6.
                Me.Value = MyBase.Value
                RaiseEvent Change_vb6()
                RaiseEvent ChangeArray_vb6(Index)
            Else
                ' Unchecking goes through the empty branch of Value. The stored state is reset to
                ' the default date, and the Value getter then returns that default date.
                Me.Value = Nothing
                RaiseEvent Change_vb6()
                RaiseEvent ChangeArray_vb6(Index)
            End If
        End If

    End Sub

    Private Sub UnoEEDateTimePickerVb6_CloseUp(ByVal sender As Object, ByVal e As EventArgs) Handles Me.CloseUp

        RaiseEvent CloseUp_vb6()

    End Sub

    Private Sub UnoEEDateTimePickerVb6_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress

        ' A handler that sets KeyAscii to 0 drops the key; another value changes e.KeyChar.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        ModGenerales.DevolverKeyAscii(e, KeyAscii)

        ' Sent after DevolverKeyAscii, so it carries the character as the KeyPress_vb6 handler
        ' left it. The current Value is converted to Date for CallbackDate, and the field name is
        ' always empty.
        RaiseEvent CallbackKeyDown_vb6(Asc(e.KeyChar), EquivShiftConstants(Control.ModifierKeys), "", Me.Value)

    End Sub

    ''' <summary>
    ''' Wired to Leave rather than LostFocus, so it follows focus moves between controls that
    ''' WinForms reports through Enter and Leave.
    ''' </summary>
    Private Sub UnoEEDateTimePickerVb6_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Leave

        'Hay veces que el elemento no está deshabilitado, pero el control padre si, 
        'Y si éstos son dinámicos en VB6, Visual Basic automáticamente desactiva los elementos hijos y cuando se paran ON los controles padre
        'Visualmente salen del estado inactivo. Un ejemplo clásico de esto es el control Frame de VB6
        'Mientras desactivado Enabled = FALSE, el evento LostFocus no se disparaba en VB6, aquí no tendría por qué ser la excepción
        If Not Enabled Then
            Exit Sub
        End If

        If Not GenerarEventoControl(Me) Then
            Exit Sub
        End If

        RaiseEvent LostFocus_vb6()
        RaiseEvent LostFocusArray_vb6(Index)

    End Sub

    Private Sub UnoEEDateTimePickerVb6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating

        If Not GenerarEventoControl(Me) Then
            Exit Sub
        End If

        ' e.Cancel is a property passed ByRef, so a Validate_vb6 handler that sets Cancel to True
        ' cancels validation and keeps focus on the control.
        RaiseEvent Validate_vb6(e.Cancel)

    End Sub

    Private Sub UnoEEDateTimePickerVb6_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.GotFocus

        ' GotFocus_vb6 and GotFocusArray_vb6 are raised from the Enter handler.

    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this one is not gated by GenerarEventoControl, so Click_vb6 is
    ''' always raised.
    ''' </summary>
    Private Sub UnoEEDateTimePickerVb6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Click

        RaiseEvent Click_vb6()

    End Sub

    Private Sub UnoEEDateTimePickerVb6_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        ' Shift arrives as the VB6 modifier bitmask for Shift, Ctrl and Alt. Changes
        ' a handler makes to KeyCode or Shift are not copied back.
        RaiseEvent KeyUp_vb6(e.KeyCode, EquivShiftConstants(e.Modifiers))
    End Sub

#End Region
#Region "Funciones UserControl"

    '----------------------------------------------------
    'Descripción: Focus para usercontrol
    '----------------------------------------------------
    Public Sub SetFocus()
        ' The Boolean result of Focus is discarded. Whether focus really moved is reported only
        ' through the Enter handler below.
        Me.Focus()
    End Sub
    ''' <summary>
    ''' Raises the VB6 focus events from Enter, after the same GenerarEventoControl check used for
    ''' LostFocus and Validate.
    ''' </summary>
    Private Sub UnoEEDateTimePickerVb6_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Enter
        If Not GenerarEventoControl(Me) Then
            Exit Sub
        End If
        RaiseEvent GotFocus_vb6()
        RaiseEvent GotFocusArray_vb6(Index)
    End Sub

#End Region
#Region "Funciones Complemento"

    ''' <summary>
    ''' Built once, from the current culture, when the instance is created. A later culture change
    ''' does not affect this control's fallback date text.
    ''' </summary>
    Dim prvStrFormatoDate As String = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern &
                                      " " & Globalization.CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern
    ''' <summary>
    ''' Time and Custom formats keep the current time. Any other format gets Now with its time
    ''' removed by GblRemoverHoraDeFecha, so unchecked or unparsable input shows today.
    ''' </summary>
    Private Function LeerFechaSegunFormatoDefecto() As Date
        ' Or evaluates both comparisons, so Format is read twice. In Time mode each read also sets
        ' ShowUpDown.
        If Me.Format = DateTimePickerFormat.Time Or Me.Format = DateTimePickerFormat.Custom Then
            Return Now()
        End If
        Return clsGenerales.GblRemoverHoraDeFecha(Now())
    End Function

    Private Function LeerFechaSegunFormato(ByVal pvdtmFecha As Date) As Date
        If Me.Format = DateTimePickerFormat.Time Or Me.Format = DateTimePickerFormat.Custom Then
            Return pvdtmFecha
        End If
        ' The long date string is implicitly converted back to Date in the current culture, which
        ' gives the same day at midnight.
        Return pvdtmFecha.ToLongDateString()
    End Function

#End Region

End Class
