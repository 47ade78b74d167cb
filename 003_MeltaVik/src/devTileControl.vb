''' <summary>
''' Tile control whose item colours follow the current DevExpress skin. The constructor copies the
''' skin's Control and ControlText colours into the normal tile appearance and subscribes to the
''' application-wide StyleChanged event. EstiloCambiado repeats that copy and also sets the pressed
''' background from Highlight. The Disposed handler removes the subscription.
''' </summary>
Public Class devTileControl
    Inherits DevExpress.XtraEditors.TileControl

    Public Sub New()

        ' This call is required by the component designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim mySkin As DevExpress.Skins.Skin = DevExpress.Skins.CommonSkins.GetSkin(DevExpress.LookAndFeel.UserLookAndFeel.Default)
        Dim rgbColorControl As System.Drawing.Color = mySkin.Colors("Control")
        Dim rgbColorControlText As System.Drawing.Color = mySkin.Colors("ControlText")
        Me.AppearanceItem.Normal.BackColor = rgbColorControl
        Me.AppearanceItem.Normal.BorderColor = rgbColorControlText
        Me.AppearanceItem.Normal.ForeColor = rgbColorControlText

        ' The default look-and-feel object is shared, so its event holds a reference to this
        ' control until ControlLiberado removes it; without that, disposed tiles would still be
        ' recoloured and kept in memory.
        AddHandler DevExpress.LookAndFeel.UserLookAndFeel.Default.StyleChanged, AddressOf Me.EstiloCambiado
        AddHandler Me.Disposed, AddressOf Me.ControlLiberado

    End Sub

    Private Sub ControlLiberado(ByVal sender As Object, ByVal e As EventArgs)
        RemoveHandler DevExpress.LookAndFeel.UserLookAndFeel.Default.StyleChanged, AddressOf Me.EstiloCambiado
    End Sub

    Private Sub EstiloCambiado(ByVal sender As Object, ByVal e As EventArgs)
        Dim mySkin As DevExpress.Skins.Skin = DevExpress.Skins.CommonSkins.GetSkin(DevExpress.LookAndFeel.UserLookAndFeel.Default)
        Dim rgbColorControl As System.Drawing.Color = mySkin.Colors("Control")
        Dim rgbColorControlText As System.Drawing.Color = mySkin.Colors("ControlText")
        Me.AppearanceItem.Normal.BackColor = rgbColorControl
        ' Set only here, so the pressed colour keeps its default until the first skin change.
        Me.AppearanceItem.Pressed.BackColor = mySkin.Colors("Highlight")
        Me.AppearanceItem.Normal.BorderColor = rgbColorControlText
        Me.AppearanceItem.Normal.ForeColor = rgbColorControlText
    End Sub

End Class
