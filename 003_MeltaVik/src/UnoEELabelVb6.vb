' Wraps a label so it can be driven like a VB6 Label: colors travel as OLE color numbers, position
' and size as twips, and base mouse, click and text events are re-raised with VB6-style arguments
' and an Index for control arrays. Text can be bound to one field of a data source. Assigning
' DataSource attaches a clsRecordset whose MoverPosicion and FieldChangeComplete events reload
' Text from that field. A Caption set while bound is written back to the field on the next
' position move. The Text setter applies DataFormat when bound, and keeps the right edge fixed for
' right-aligned auto-sized labels.
Imports System.ComponentModel
Imports UnoEEDatos
Public Class UnoEELabelVb6
    Implements IControlVb6
    Implements IControlDataVb6

    ''' <summary>
    ''' Stored as Integer although HelpContextId exposes Long, so the setter narrows with CInt and
    ''' throws OverflowException for values outside the Integer range.
    ''' </summary>
    Private prvHelpContextId As Integer
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short
    Private prvByteBackStyle As Byte
    Private prvStrDataSource As String
    Private prvStrDataField As String
    ''' <summary>
    ''' Holds whatever was last given to DataSource or DataSourceVb6, including a plain string from
    ''' the latter; its Fields member is reached late-bound.
    ''' </summary>
    Private prvObjDataSource As Object
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses on MoverPosicion and
    ''' prvObjRecordSet_FieldChangeComplete follow whichever recordset the DataSource setter assigns
    ''' here.
    ''' </summary>
    Private WithEvents prvObjRecordSet As clsRecordset
    Private prvStrTooltip As String
    Private prvStrDataFormat As String
    ''' <summary>
    ''' Starts True so that Visible reports True before it is ever assigned.
    ''' </summary>
    Private prvblnVisible As Boolean = True
    ''' <summary>
    ''' Set by Caption only while bound to a clsRecordset; MoverPosicion uses it to push the caption
    ''' into the field and then clears it.
    ''' </summary>
    Private prvBlnCambioCaption As Boolean

    Public Event Click_vb6()
    ''' <summary>
    ''' Raised together with Click_vb6, carrying Index so a handler shared by a control array can
    ''' tell the labels apart.
    ''' </summary>
    Public Event ClickArray_vb6(ByRef Index As Short)

    Public Event MouseUp_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event MouseDown_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef x As Single, ByRef y As Single)
    Public Event MouseMove_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef x As Single, ByRef y As Single)

    Public Event Change_Vb6()
    Public Event ChangeArray_vb6(ByRef Index As Short)


    ''' <summary>
    ''' InitializeComponent must run before the defaults below; BackStyle starts at 1.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        prvHelpContextId = 0
        prvLngIDAyuda = 0
        prvIntIndex = 0
        prvByteBackStyle = 1

    End Sub

#Region "OverRide"

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

#End Region

#Region "Implements IControlVb6"

    Property Tag() As Object
        Get
            ' Turns a missing Tag into an empty string, so callers comparing Tag with text never
            ' get Nothing.
            Return IIf(IsNothing(MyBase.Tag), String.Empty, MyBase.Tag)
        End Get
        Set(value As Object)
            MyBase.Tag = ModGenerales.TagComoTexto(value)
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>
    Public Property Caption() As String
        Get
            Return Text
        End Get
        Set(ByVal value As String)
            ' TypeName compares the runtime class name, so only a direct clsRecordset source marks
            ' the caption as changed; a ctlAdodc source does not.
            If TypeName(DataSource) = "clsRecordset" Then
                prvBlnCambioCaption = True
            End If
            ' Goes through the overloaded Text setter, so Caption gets the same formatting and
            ' right-edge handling as Text.
            Text = value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>
    Public Property FontSize() As Integer
        Get
            ' CInt rounds the point size to an integer with banker's rounding, e.g. 8.25 reads
            ' back as 8.
            FontSize = CInt(Font.Size)
        End Get
        Set(ByVal value As Integer)
            ' Builds a new Font that keeps the family and style and uses the value as a point
            ' size.
            Font = New Font(Font.FontFamily, value, Font.Style)
        End Set
    End Property

    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' Returns the OLE form of the color, e.g. pure red reads back as 255.
            BackColor = System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            ForeColor = System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property Font() As System.Drawing.Font Implements IControlVb6.Font
        Get
            Font = MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Enabled = MyBase.Enabled
        End Get

        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Public Property WhatsThisHelpID() As Long
        Get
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
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Property HelpContextId() As Long
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(ByVal value As Long)
            ' CInt narrows the Long here; see prvHelpContextId.
            prvHelpContextId = CInt(value)
        End Set
    End Property

#End Region

#Region "Implements IControlDataVb6"

    ''' <summary>
    ''' Set DataField before DataSource: the DataSource setter only loads the initial Text when
    ''' DataField is non-empty at that moment.
    ''' </summary>
    Property DataField() As String Implements IControlDataVb6.DataField
        Get
            DataField = prvStrDataField
        End Get
        Set(ByVal value As String)
            prvStrDataField = value
        End Set
    End Property

    Property DataFormat() As String Implements IControlDataVb6.DataFormat
        Get
            DataFormat = prvStrDataFormat
        End Get
        Set(ByVal value As String)
            prvStrDataFormat = value
        End Set
    End Property

    ''' <summary>
    ''' The value is discarded and the getter always returns an empty string.
    ''' </summary>
    Property DataMember() As String Implements IControlDataVb6.DataMember
        Get
            Return ""
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Runs when the bound recordset changes position. The handler is detached while it runs and
    ''' reattached at the end, so events raised during the update do not re-enter it.
    ''' </summary>
    Private Sub MoverPosicion() Handles prvObjRecordSet.MoverPosicion
        RemoveHandler prvObjRecordSet.MoverPosicion, AddressOf MoverPosicion

        ' With a pending caption change and at least one row, the caption is stored into the
        ' current field and then read back. Otherwise the field value just replaces Text. And is
        ' not short-circuiting, so the row count is read even when no caption change is pending.
        If prvBlnCambioCaption And prvObjDataSource.DataSource.Rows.Count > 0 Then
            prvObjDataSource.Fields(DataField).Value = Text
            Text = prvObjDataSource.Fields(DataField).Value
        Else
            Text = prvObjDataSource.Fields(DataField).Value
        End If

        ' Cleared on every move, so a caption change is written back at most once.
        prvBlnCambioCaption = False
        AddHandler prvObjRecordSet.MoverPosicion, AddressOf MoverPosicion
    End Sub

    Property DataSource() As Object Implements IControlDataVb6.DataSource
        Get
            DataSource = prvObjDataSource
        End Get
        Set(ByVal value As Object)
            ' Any earlier recordset is dropped first, so its events stop reaching this label when
            ' another kind of source is assigned.
            prvObjDataSource = value
            prvObjRecordSet = Nothing
            ' TypeName(DataSource) reads the getter, which returns the value just stored.
            If TypeName(DataSource) = "clsRecordset" Then
                prvObjRecordSet = value
                If DataField <> "" Then
                    ' Only a clsRecordset source loads Text immediately; a ctlAdodc source waits
                    ' for the next recordset event.
                    Text = prvObjDataSource.Fields(DataField).Value
                End If
            Else
                If Not IsNothing(prvObjDataSource) And TypeName(DataSource) = "ctlAdodc" Then
                    ' For a ctlAdodc the recordset comes from its own DataSource member, and its
                    ' events then drive this label.
                    prvObjRecordSet = prvObjDataSource.DataSource
                End If
            End If
        End Set
    End Property

    Property AutoSize() As Boolean
        Get
            ' Only Horizontal counts as auto-size; None or any other mode reads as False.
            If MyBase.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                MyBase.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
            Else
                MyBase.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
            End If
        End Set
    End Property

    Public Property DataSourceVb6() As String
        Get
            DataSourceVb6 = prvStrDataSource
        End Get
        Set(ByVal value As String)
            prvStrDataSource = value
            ' Replaces the bound object with the name string without changing prvObjRecordSet.
            ' With a non-empty DataField, Text is then treated as bound and formatted with
            ' DataFormat.
            prvObjDataSource = prvStrDataSource
        End Set
    End Property

#End Region

#Region "Sin Propiedades de Interface"

    Public Property BackStyle() As Byte
        Get
            BackStyle = prvByteBackStyle
        End Get
        Set(ByVal value As Byte)
            prvByteBackStyle = value
        End Set
    End Property
#End Region

#Region "Implements IPropiedades"

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6() As Single
        Get
            ' Left is converted with the pixel/twip helper, while TopVb6 goes through
            ' DeducirTamanoPropiedadGetVb6, so the two axes do not share one conversion path.
            Return PixelsToTwipsXVb6(Me, Left)
        End Get
        Set(ByVal value As Single)
            Left = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6() As Single
        Get
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Width)
        End Get
        Set(ByVal value As Single)
            ' The current Width goes to the helper alongside the requested twips.
            Width = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, Height)
        End Get
        Set(ByVal value As Single)
            Height = TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Height)
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>
    Property Container() As Object
        Get
            Return Parent
        End Get
        Set(ByVal value As Object)
            ' Reparenting is delegated to DeducirPropiedadSetVb6; the getter simply returns
            ' Parent.
            DeducirPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadContainer, value)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property ToolTipText(Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Get
            ToolTipText = prvStrTooltip
        End Get
        Set(ByVal value As String)
            If pToolTip IsNot Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Y1() As Single
        Get
            Y1 = TopVb6
        End Get
        Set(ByVal value As Single)
            TopVb6 = value
        End Set
    End Property

    ''' <summary>
    ''' Y2 maps to HeightVb6, not to a bottom coordinate; likewise X2 maps to WidthVb6.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Y2() As Single
        Get
            Y2 = HeightVb6
        End Get
        Set(ByVal value As Single)
            HeightVb6 = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property X1() As Single
        Get
            X1 = LeftVb6
        End Get
        Set(ByVal value As Single)
            LeftVb6 = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property X2() As Single
        Get
            X2 = WidthVb6
        End Get
        Set(ByVal value As Single)
            WidthVb6 = value
        End Set
    End Property

#End Region

#Region "Implements "

    Overloads Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            Dim SngTop As Single, blnTop As Boolean
            ' Only an auto-sized, right-aligned label records its right edge before the text
            ' changes its width.
            If AutoSize And (TextAlign = ContentAlignment.MiddleRight Or TextAlign = ContentAlignment.BottomRight Or TextAlign = ContentAlignment.TopRight) Then
                SngTop = Left + Width
                blnTop = True
            End If
            ' Setting the base text may raise TextChanged, and so Change_Vb6, once for the raw
            ' value and again after formatting.
            MyBase.Text = value
            If Not IsNothing(prvObjDataSource) And Not String.IsNullOrEmpty(prvStrDataField) Then
                ' Formatting applies whenever any data source object and a DataField are present,
                ' including the string stored by DataSourceVb6.
                MyBase.Text = CStr(UnoEEGeneral.clsGenerales.GblFormatVb6(MyBase.Text, prvStrDataFormat))
            End If

            If blnTop Then
                ' Moves Left by the change in width so the right edge stays put. Example: Left 100
                ' and Width 50 give an edge of 150; if the new width is 80, SngTop = 100 - (180 -
                ' 150) = 70, and the edge stays at 150.
                SngTop = Left - ((Left + Width) - SngTop)
                ' From here, errors in the rest of the setter are ignored.
                On Error Resume Next
                ' A move that would place the label left of its container's origin is skipped,
                ' leaving Left unchanged.
                If SngTop >= 0 Then
                    Left = SngTop
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)>
    Public Overloads Property Visible() As Boolean
        Get
            ' The assigned value is passed to DeducirPropiedadGetVb6, so the getter does not just
            ' echo the base Visible.
            Visible = DeducirPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadVisible, prvblnVisible)
        End Get
        Set(ByVal value As Boolean)
            prvblnVisible = value
            MyBase.Visible = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property FontBold() As Boolean
        Get
            FontBold = Font.Bold
        End Get
        Set(ByVal value As Boolean)
            ' Copies the current font with the bold bit changed by ModificarFontStyle; the other
            ' style bits come from that helper.
            Font = New Font(Font, ModificarFontStyle(Me, pubEnumFontStyle.Bold, value))
        End Set
    End Property

    Public Shadows Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            ' None, Fixed3D and FixedSingle pair with NoBorder, Style3D and Simple; any other base
            ' style reads as None.
            Select Case MyBase.BorderStyle
                Case DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
                    Return Windows.Forms.BorderStyle.None
                Case DevExpress.XtraEditors.Controls.BorderStyles.Style3D
                    Return Windows.Forms.BorderStyle.Fixed3D
                Case DevExpress.XtraEditors.Controls.BorderStyles.Simple
                    Return Windows.Forms.BorderStyle.FixedSingle
            End Select
            Return Windows.Forms.BorderStyle.None
        End Get

        Set(ByVal value As System.Windows.Forms.BorderStyle)
            Select Case value
                Case Windows.Forms.BorderStyle.None
                    MyBase.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
                Case Windows.Forms.BorderStyle.Fixed3D
                    MyBase.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Style3D
                Case Windows.Forms.BorderStyle.FixedSingle
                    MyBase.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
                ' Unknown values fall back to no border, matching what the getter reports for
                ' unmapped styles.
                Case Else
                    MyBase.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
            End Select
        End Set
    End Property

#End Region

#Region "Eventos"
    Private Sub UnoEELabelVb6_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        RaiseEvent Click_vb6()
        RaiseEvent ClickArray_vb6(Index)
    End Sub

    Private Sub UnoEELabelVb6_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp
        ' X and Y are the base event's client coordinates, not twips. The arguments are passed
        ' from temporaries, so changes a handler makes to them are not seen by this class.
        RaiseEvent MouseUp_vb6(EquivMouseButton(e.Button), EquivShiftConstants(ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub UnoEELabelVb6_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        RaiseEvent MouseDown_vb6(EquivMouseButton(e.Button), EquivShiftConstants(ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub UnoEELabelVb6_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        RaiseEvent MouseMove_vb6(EquivMouseButton(e.Button), EquivShiftConstants(ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub UnoEELabelVb6_TextChanged(sender As Object, e As EventArgs) Handles MyBase.TextChanged
        ' No Change events fire until the label has a parent, so text set before it joins a form
        ' stays silent.
        If Not Parent Is Nothing Then
            RaiseEvent Change_Vb6()
            RaiseEvent ChangeArray_vb6(Index)
        End If
    End Sub

    Private Sub UnoEELabelVb6_LocationChanged(sender As Object, e As EventArgs) Handles MyBase.LocationChanged
        ' When an auto-sized label has moved above its container's top, toggling AutoSize sets the
        ' mode to None and back to Horizontal so the base control sizes itself again.
        If sender.top < 0 And sender.AutoSize Then
            sender.AutoSize = False
            sender.AutoSize = True
        End If
    End Sub

    ''' <summary>
    ''' Fields is the single changed field, reached late-bound through Name and Value. The handler
    ''' is detached while it runs and reattached afterwards, and only a change to the bound
    ''' DataField updates Text.
    ''' </summary>
    Private Sub prvObjRecordSet_FieldChangeComplete(cFields As Long, ByRef Fields As Object, pError As System.Data.Common.DbException, ByRef adStatus As clsRecordset.EventStatusEnumRecordset, pRecordset As clsRecordset) Handles prvObjRecordSet.FieldChangeComplete
        RemoveHandler prvObjRecordSet.FieldChangeComplete, AddressOf prvObjRecordSet_FieldChangeComplete
        If DataField = Fields.Name Then
            Text = Fields.Value
        End If
        AddHandler prvObjRecordSet.FieldChangeComplete, AddressOf prvObjRecordSet_FieldChangeComplete
    End Sub

#End Region
End Class
