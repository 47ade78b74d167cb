' Wraps the RenvoZaTrueDBDropdown grid dropdown so code written against a VB6-style control keeps
' working. Base DropDownOpen, DropDownClose and DataSourceChanged are re-raised as parameterless
' _vb6 events, colors are exchanged as OLE Long values, and position and size are in twips.
' Assigning a valid clsRecordset to DataSource passes it to DataSourceExt, which binds the base
' control to the recordset's DataView and takes its CurrencyManager. Bookmark and CellValueVb6
' translate between 1-based row numbers in the recordset's table and positions in its client view,
' because the base control addresses rows by view position.
Imports UnoEEDatos
Imports UnoEEGeneral

Public Class UnoEETrueDBDropdownVb6
    Inherits RenvoZaTrueDBDropdown
    ''' <summary>
    ''' Parameterless events for VB6-style handlers. The handlers below fire them from the matching
    ''' base events and drop the sender and EventArgs.
    ''' </summary>
    Public Event DataSourceChanged_vb6() 'DataSource (al Cambiar el origen de Datos)
    Public Event DropDownClose_vb6()
    Public Event DropDownOpen_vb6()
    Public Event Error_vb6(ByVal DataError As Short, ByRef Response As Short)

    Private prvHelpContextId As Integer
    Private prvLngIDAyuda As Long
    Private prvIntIndex As System.Int16
    Private prvObjDataSource As Object
    Private prvStrDataField As String
    Private prvStrDataSource As String
    ''' <summary>
    ''' Starts as an empty clsRecordset, so DataSourceExt and ConsultaBookmarkVistaDropDown have an
    ''' object to read before any data source is assigned.
    ''' </summary>
    Private prvDataSourceExt As clsRecordset = New clsRecordset
    ''' <summary>
    ''' Obtained in the DataSourceExt setter from the BindingContext for the bound DataView.
    ''' </summary>
    Private WithEvents prvObjCurr As CurrencyManager

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        prvHelpContextId = 0
        ' The help id, index and context id start at zero. The control itself only stores them.
        prvLngIDAyuda = CLng(0)
        prvIntIndex = CShort(0)
    End Sub

    Private Sub UnoEETrueDBDropdownVb6_DropDownClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DropDownClose
        RaiseEvent DropDownClose_vb6()
    End Sub

    Private Sub UnoEETrueDBDropdownVb6_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataSourceChanged
        RaiseEvent DataSourceChanged_vb6()
    End Sub


    Private Sub UnoEETrueDBDropdownVb6_DropDownOpen(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DropDownOpen
        RaiseEvent DropDownOpen_vb6()
    End Sub

    Public Function CellValueVb6(ByVal col As Integer, ByVal row As Integer) As Object
        ' The row is 1-based, so the table row row-1 is mapped to its position in the client view.
        ' The column cell is then read at that view position. For example, row 3 reads table row 2
        ' wherever the view shows it.
        Dim INT_BOOK As Integer = TraerBookmark(row - 1)
        Return Me.Columns(col).CellValue(INT_BOOK)
    End Function

#Region "Bookmark"

    ''' <summary>
    ''' Returns the first view position whose DataRow equals the table row at pvRow, using
    ''' DataRowComparer. First throws if the view does not contain that row, for example when a
    ''' filter hides it. DataSource is late-bound here and must expose pubObjDtTabla and
    ''' LeerVistaCliente.
    ''' </summary>
    Private Function TraerBookmark(ByVal pvRow As Integer) As Object
        Dim comparador As IEqualityComparer(Of DataRow) = DataRowComparer.Default
        Dim dr As DataRow = DataSource.pubObjDtTabla.Rows(pvRow)
        Return (
                    From v In Enumerable.Range(0, DataSource.LeerVistaCliente.Count)
                    Where comparador.Equals(DataSource.LeerVistaCliente(v).Row, dr)
                    ).First()
    End Function


    ''' <summary>
    ''' Inverse of TraerBookmark. It takes a view position and returns the index of that row in the
    ''' underlying table. Any failure, such as a position out of range, is caught and yields DBNull
    ''' instead of an exception.
    ''' </summary>
    Private Function consultarBookmarkRecordSet(ByVal pvObjBookmark As Object,
                                                       ByVal pvObjRecordset As Object) As Object
        Try
            Dim dr As DataRow = pvObjRecordset.LeerVistaCliente(pvObjBookmark).Row
            ' IndexOf gives -1 if the row is not in the table, and the Bookmark getter then turns
            ' that into 0.
            consultarBookmarkRecordSet = pvObjRecordset.pubObjDtTabla.Rows.IndexOf(dr)
        Catch ex As Exception
            consultarBookmarkRecordSet = DBNull.Value
        End Try

    End Function

    ''' <summary>
    ''' Same view lookup as TraerBookmark, but it reads DataSourceExt instead of the late-bound
    ''' DataSource. The Bookmark setter relies on it.
    ''' </summary>
    Private Function ConsultaBookmarkVistaDropDown(ByVal pvIntRow As Integer) As Integer
        Dim comparador As IEqualityComparer(Of DataRow) = DataRowComparer.Default
        Dim dr As DataRow = DataSourceExt.pubObjDtTabla.Rows(pvIntRow)
        Return (
                    From v In Enumerable.Range(0, DataSourceExt.LeerVistaCliente.Count)
                    Where comparador.Equals(DataSourceExt.LeerVistaCliente(v).Row, dr)
                    ).First()
    End Function

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
     Public Shadows Property Bookmark() As Object
        Get
            ' A clsRecordset is queried directly. Any other source is expected to expose a
            ' Recordset member that is queried instead.
            If TypeName(DataSource) = "clsRecordset" Then
                Bookmark = consultarBookmarkRecordSet(MyBase.GetCurrentSelIndex, DataSource)
            Else
                Bookmark = consultarBookmarkRecordSet(MyBase.GetCurrentSelIndex, DataSource.Recordset)
            End If
            ' Converts the 0-based table index to a 1-based VB6 bookmark. For example, selection
            ' at view position 2 showing table row 4 gives Bookmark 5. DBNull passes through
            ' unchanged.
            If Not IsDBNull(Bookmark) Then Bookmark += 1
        End Get
        Set(ByVal Value As Object)
            If Not IsDBNull(Value) Then
                ' Undoes the +1 from the getter, so Bookmark = 5 targets table row 4.
                Value = Value - 1
            End If

            ' The base Bookmark takes a position in the view, so the table index is mapped to the
            ' view first. DBNull (no row) leaves the position as it is.
            If Not IsDBNull(Value) Then
                MyBase.Bookmark = ConsultaBookmarkVistaDropDown(Value)
            End If
        End Set
    End Property

#End Region

#Region "Propiedades Especiales"

 Public Property BackColor() As Long
        Get
            ' ToOle packs the color as a Long in OLE color format, the form VB6 code stores.
            BackColor = System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal Value As Long)
            ' The incoming VB6 Long goes through ModGenerales.ColorTranslatorVB6 before it reaches
            ' the base property.
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property
     Public Property ForeColor() As Long
        Get
            ForeColor = System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property

    Public Property WhatsThisHelpID() As Long
        Get
            ' Only stored. The shown code reads it nowhere else.
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Property Index() As Short
        Get
            Index = prvIntIndex
        End Get
        Set(ByVal Value As Short)
            prvIntIndex = Value
        End Set
    End Property

    Public Property HelpContextId() As Integer
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(ByVal Value As Integer)
            prvHelpContextId = Value
        End Set
    End Property

    Public Property [DataSource]() As Object
        Get
            DataSource = prvObjDataSource
        End Get

        Set(ByVal Value As Object)
            prvObjDataSource = Value
            ' The value is always stored. Binding happens only when the runtime type name matches
            ' clsRecordset and GblEsValidoRecordSet accepts it. Any other object is kept for the
            ' late-bound calls in Bookmark and TraerBookmark without rebinding the control.
            If Value IsNot Nothing AndAlso clsGenerales.GblCadenasIguales(Value.GetType.Name, "clsRecordset") Then
                If clsGenerales.GblEsValidoRecordSet(prvObjDataSource) Then
                    DataSourceExt = Value
                End If
            End If
        End Set
    End Property

    Public Property [DataSourceVb6]() As String
        Get
            DataSourceVb6 = prvStrDataSource
        End Get

        Set(ByVal Value As String)
            prvStrDataSource = Value
            ' Replaces any object held by DataSource with this name string. No binding takes
            ' place.
            prvObjDataSource = prvStrDataSource
        End Set
    End Property

    Public Property [DataField]() As String
        Get
            DataField = prvStrDataField
        End Get

        Set(ByVal Value As String)
            prvStrDataField = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property LeftVb6() As Single
        Get
            ' The left edge is kept in pixels and converted to twips for VB6 callers. CInt in the
            ' setter rounds fractional twips before conversion.
            LeftVb6 = PixelsToTwipsXVb6(Me, Me.Left)
        End Get

        Set(ByVal Value As Single)
            Me.Left = TwipsToPixelsXVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property TopVb6() As Single
        Get
            ' Top uses the DeducirTamanoPropiedad helpers instead of the direct twips conversion
            ' used by Left, Width and Height.
            TopVb6 = DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get

        Set(ByVal Value As Single)
            Me.Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property WidthVb6() As Single
        Get
            WidthVb6 = PixelsToTwipsXVb6(Me, Me.Width)
        End Get

        Set(ByVal Value As Single)
            ' The current pixel width is passed along with the twips value when converting.
            Me.Width = TwipsToPixelsXVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property HeightVb6() As Single
        Get
            HeightVb6 = PixelsToTwipsYVb6(Me, Me.Height)
        End Get

        Set(ByVal Value As Single)
            Me.Height = TwipsToPixelsYVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property
 
#End Region

#Region "Funciones"

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property [DataSourceExt]() As clsRecordset
        Get
            DataSourceExt = prvDataSourceExt
        End Get
        Set(Value As clsRecordset)
            ' Nothing is ignored, so the previously bound recordset stays in place.
            If Value IsNot Nothing Then
                prvDataSourceExt = Value
                ' Binds the base control to the recordset's DataView with an empty data member.
                ' The third argument is OldFiles, evaluated against the columns present at this
                ' moment.
                MyBase.SetDataBinding(prvDataSourceExt.pubOjbDtView, "", OldFiles)
                If prvDataSourceExt.pubOjbDtView.Table IsNot Nothing Then
                    If Me.BindingContext IsNot Nothing Then
                        ' Takes the CurrencyManager only when the view has a table and the control
                        ' has a BindingContext. Refresh then makes bound consumers re-read the
                        ' view.
                        prvObjCurr = Me.BindingContext(prvDataSourceExt.pubOjbDtView)
                        prvObjCurr.Refresh()
                    End If

                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hay unos elementos antiguos que el dropdown no se crea muy bien entonces se copiaron los mimos a 
    ''' continuacion se vuelve uno al dise~o de la MasterPade para que funcione
    ''' </summary>
    Private Function OldFiles() As Boolean
        ' Returns False only for exactly two columns whose captions and DataFields are all empty.
        ' Any other column layout returns True.
        Dim blnescaso As Boolean = True
        If Me.Columns.Count = 2 Then
            If Me.Columns(0).Caption = "" And Me.Columns(1).Caption = "" And
               Me.Columns(0).DataField = "" And Me.Columns(1).DataField = "" Then
                blnescaso = False
            End If
        End If
        Return blnescaso
    End Function

#End Region

End Class
