' Gives a checked list box the property, method and event surface of a VB6 list control. Colors
' are exposed as OLE integers, position and size in twips, and WinForms events are re-raised as
' VB6-named events. The private ItemData array runs parallel to Items, but only AddItem and Clear
' keep it in step. Items added through Items directly or replaced through List leave it unchanged.
' DataSource binds only a clsRecordset, and DataField must be set first for it to fill
' DisplayMember and ValueMember.
Imports C1.Win.C1List
Imports C1.Win.C1FlexGrid
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Resources
Imports System.Runtime.Serialization
Imports System.Windows.Forms
Imports System.Drawing
Imports UnoEEGeneral.clsGenerales
Imports UnoEEDatos.clsRecordset
Imports UnoEEGeneral.modDeclaraciones
Imports UnoEEGeneral.Reflexion
Imports UnoEEGeneral.modPrograma
Imports MeltaVik.ModGenerales

Partial Public Class UnoEECheckedListBoxVb6
    Inherits UnoeeCheckedListBox
    Implements IControlVb6
    Implements IControlDataVb6

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

#Region "Propiedades del control " 'FontSize, FontBold, etc

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property FontSize As Integer
        Get
            ' The Single font size is converted implicitly to Integer, which rounds to the nearest
            ' whole number, so a size of 8.25 reads back as 8.
            FontSize = Font.Size
        End Get
        Set(ByVal Value As Integer)
            ' Only the size changes; family and style are copied from the current font.
            Font = New Drawing.Font(Font.FontFamily, Value, Font.Style)
        End Set
    End Property

#End Region

#Region "Eventos del control"
#Region "Declaraciones vb6"
    Public Delegate Sub Click_vb6EventHandler()
    Public Event Click_vb6 As Click_vb6EventHandler
    Public Delegate Sub DblClick_vb6EventHandler()
    Public Event DblClick_vb6 As DblClick_vb6EventHandler
    ''' <summary>
    ''' Item is passed ByRef from e.Index, which is read-only, so a handler's changes to Item do not
    ''' reach the control.
    ''' </summary>
    Public Delegate Sub ItemCheck_vb6EventHandler(ByRef Item As Short)
    Public Event ItemCheck_vb6 As ItemCheck_vb6EventHandler
    Public Delegate Sub MouseDown_vb6EventHandler(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event MouseDown_vb6 As MouseDown_vb6EventHandler

#End Region
    Public Sub New()

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()
        prvLngIDAyuda = 0
        prvIntIndex = 0
        ' Goes through the shadowing HelpContextId property, so the base control's value is set to
        ' 0.
        HelpContextId = 0
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

#End Region

#Region "Propiedades del control"
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short
    ''' <summary>
    ''' Element i holds the item data for Items(i). The array is Nothing after Clear until AddItem
    ''' recreates it.
    ''' </summary>
    Private prvObjItemData() As Integer
    ''' <summary>
    ''' Index of the item placed by the last AddItem call that added something; Clear resets it to
    ''' 0.
    ''' </summary>
    Private prvIntNewIndex As Integer
    ''' <summary>
    ''' Holds either the object given to DataSource or the string given to DataSourceVb6, whichever
    ''' was set last.
    ''' </summary>
    Private prvObjDataSource As Object
    Private prvStrDataSource As String
    Private prvStrDataField As String

    Protected prvStrTooltip As String

#End Region
#Region "Propiedades de los controles " ' BackColor, ForeColor, Font

    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' ToOle packs the color as 0x00BBGGRR, the VB6 color layout, widened here to Long.
            BackColor = ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            ForeColor = ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property Font() As Font Implements IControlVb6.Font
        Get
            Font = MyBase.Font
        End Get
        Set(ByVal Value As Font)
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

#End Region

#Region "Propiedades no visibles del control y propiedades definidas para comportamiento VB6" 'WhatsThisHelpID, Tag, Index, HelpContextId, ToolTipText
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

    Public Shadows Property HelpContextId() As Long
        Get
            HelpContextId = MyBase.HelpContextId
        End Get
        Set(ByVal value As Long)
            ' CInt throws OverflowException for values outside the Integer range.
            MyBase.HelpContextId = CInt(value)
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property ToolTipText(Optional pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(value As String)
            ' The text is always stored, but it reaches a tooltip only when one is passed; the
            ' getter ignores the argument.
            If pToolTip IsNot Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property

#End Region

#Region "Propiedades visibles del control" 'SelCount, DataFormat, DataMember


    Public Property DataField() As String Implements IControlDataVb6.DataField
        Get
            DataField = prvStrDataField
        End Get
        Set(ByVal value As String)
            prvStrDataField = value
        End Set
    End Property

    Public ReadOnly Property SelCount() As Integer
        Get
            ' Counts highlighted items, not checked ones.
            Return SelectedItems.Count
        End Get

    End Property

    ''' <summary>
    ''' DataFormat and DataMember always read as empty strings, and their setters discard the value.
    ''' </summary>
    Public Property DataFormat() As String Implements IControlDataVb6.DataFormat
        Get
            Return ""
        End Get
        Set(value As String)

        End Set
    End Property

    Public Property DataMember() As String Implements IControlDataVb6.DataMember
        Get
            Return ""
        End Get
        Set(value As String)

        End Set
    End Property

    Public Property DataSource() As Object Implements IControlDataVb6.DataSource
        Get
            DataSource = prvObjDataSource
        End Get
        Set(value As Object)
            prvObjDataSource = value
            ' Only a clsRecordset, matched by type name, is bound. Any other object, or Nothing, is
            ' stored but not bound.
            If value IsNot Nothing AndAlso GblCadenasIguales(value.GetType.Name, "clsRecordset") Then
                ' When the recordset is not accepted, the base DataSource keeps whatever binding
                ' it already had.
                If GblEsValidoRecordSet(prvObjDataSource) Then

                    ' Late-bound member access on an Object, so pubObjDtTabla is resolved only at
                    ' run time.
                    MyBase.DataSource = prvObjDataSource.pubObjDtTabla
                    ' DataField only fills members that are still blank, so explicit DisplayMember
                    ' or ValueMember settings survive.
                    If Not GblEsBlanco(prvStrDataField) Then
                        If GblEsBlanco(DisplayMember) Then
                            DisplayMember = prvStrDataField
                        End If
                        If GblEsBlanco(ValueMember) Then
                            ValueMember = prvStrDataField
                        End If
                    End If

                End If
            End If
        End Set
    End Property

    Public Property DataSourceVb6() As String
        Get
            DataSourceVb6 = prvStrDataSource
        End Get
        Set(ByVal value As String)
            prvStrDataSource = value
            ' Replaces any bound recordset object with the string, without changing the base
            ' control's binding.
            prvObjDataSource = prvStrDataSource

        End Set

    End Property
    Public Property ItemData() As Integer()
        Get
            ' Returns the internal array itself, so writing to its elements changes the stored
            ' item data.
            ItemData = prvObjItemData
        End Get
        Set(value As Integer())
            ' The new array is not checked against the current item count.
            prvObjItemData = value
        End Set
    End Property

    Public Property ListIndex() As Integer
        Get
            ' -1 means no item is selected.
            Return SelectedIndex
        End Get
        Set(value As Integer)
            SelectedIndex = value
        End Set
    End Property
    ReadOnly Property NewIndex() As Integer
        Get
            NewIndex = prvIntNewIndex
        End Get

    End Property
    Public Sub AddItem(ByVal pvStrItem As String, Optional ByVal pvIntIndex As Integer = -1)
        ' Insert path: blank text is accepted, and an index past Items.Count makes Items.Insert
        ' throw before ItemData is touched.
        If pvIntIndex >= 0 Then
            Items.Insert(pvIntIndex, pvStrItem)
            prvIntNewIndex = pvIntIndex
            ReDim Preserve prvObjItemData(Items.Count - 1)
            Array.Copy(prvObjItemData, pvIntIndex, prvObjItemData, pvIntIndex + 1, Items.Count - 1 - pvIntIndex)
            prvObjItemData(pvIntIndex) = 0
        Else
            ' Append path: when GblEsBlanco reports the text blank, nothing is added and NewIndex
            ' keeps its previous value.
            If Not GblEsBlanco(pvStrItem) Then
                Items.Add(pvStrItem)
                prvIntNewIndex = Items.Count - 1
                ' ReDim Preserve creates the array if it is Nothing, and the new last element
                ' starts at 0.
                ReDim Preserve prvObjItemData(prvIntNewIndex)
            End If
        End If


    End Sub

    Public Sub Clear()
        Items.Clear()
        ' ItemData reads Nothing after Clear until the next AddItem resizes it.
        prvObjItemData = Nothing
        prvIntNewIndex = 0
        ' Also raises SelectedIndexChanged when an item was selected, which can lead to Click_vb6.
        SelectedIndex = -1

    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property LeftVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Left)
        End Get
        Set(ByVal Value As Single)
            ' Left passes no property kind and 0 as the current value, while Width and Height pass
            ' their current sizes.
            Left = TwipsToPixelsXVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property TopVb6() As Single
        Get
            ' Top goes through the DeducirTamanoPropiedad helpers rather than the direct twip
            ' conversions used for Left, Width and Height.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Width)
        End Get
        Set(ByVal value As Single)
            Width = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Width)
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, Height)
        End Get
        Set(ByVal value As Single)
            Height = TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Height)
        End Set
    End Property

#End Region
    Public Function ListCount() As Integer

        ListCount = Items.Count

    End Function

#Region ""


    Public Property [Selected](pvintIndex As Short) As Boolean
        Get
            ' Reading returns only the checked state; writing sets both the highlight and the
            ' check mark. An out-of-range index throws from the base control.
            [Selected] = GetItemChecked(pvintIndex)

        End Get
        Set(value As Boolean)
            SetSelected(pvintIndex, value)
            SetItemChecked(pvintIndex, value)
        End Set
    End Property

#End Region
#Region "Eventos Internos"
    Private Sub UnoEECheckedListBoxVb6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Me.SelectedIndexChanged
        ' Click_vb6 is raised for every selection change, including changes made in code such as
        ' setting ListIndex, unless GenerarEventoControl returns False.
        If Not GenerarEventoControl(Me) Then Exit Sub
        RaiseEvent Click_vb6()

    End Sub

    Private Sub UnoEECheckedListBoxVb6_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick

        ' Unlike Click_vb6 and ItemCheck_vb6, this event is not filtered through
        ' GenerarEventoControl.
        RaiseEvent DblClick_vb6()
    End Sub

    Private Sub UnoEECheckedListBoxVb6_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles Me.ItemCheck

        If Not GenerarEventoControl(Me) Then Exit Sub
        ' The handler detaches itself so that the ItemCheck raised by SetItemCheckState does not
        ' re-enter it. It is re-attached before ItemCheck_vb6 is raised.
        RemoveHandler ItemCheck, AddressOf UnoEECheckedListBoxVb6_ItemCheck
        SetItemCheckState(e.Index, e.NewValue)
        AddHandler ItemCheck, AddressOf UnoEECheckedListBoxVb6_ItemCheck
        RaiseEvent ItemCheck_vb6(e.Index)


    End Sub

    Private Sub UnoEECheckedListBoxVb6_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown

        ' X and Y are passed in pixels as given by MouseEventArgs, not converted to twips. Shift
        ' reflects the modifier keys held at the moment of the event.
        RaiseEvent MouseDown_vb6(EquivMouseButton(e.Button),
                                EquivShiftConstants(Control.ModifierKeys),
                                e.X,
                                e.Y)
    End Sub

#End Region

    Public Property List(pvintIndex As Short) As String
        Get
            List = Items(pvintIndex).ToString()
        End Get
        Set(value As String)
            ' Replaces the item text only; the matching ItemData entry is unchanged.
            Items(pvintIndex) = value
        End Set
    End Property
End Class
