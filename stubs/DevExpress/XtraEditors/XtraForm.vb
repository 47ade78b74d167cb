' Stand-in for DevExpress.XtraEditors.XtraForm, XtraPanel and GroupControl (third-party suite, not available
' here): a Form and a Panel that paint with their Appearance, and a captioned, bordered container.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

    Public Class XtraForm
        Inherits Form

        Public ReadOnly Property Appearance As New AppearanceObject

        Public Sub New()
            AddHandler Appearance.Changed, Sub() Appearance.ApplyTo(Me)
        End Sub

        ''' <summary>False hides the title bar buttons (WinForms has no close-only switch).</summary>
        Public Property CloseBox As Boolean
            Get
                Return ControlBox
            End Get
            Set(value As Boolean)
                ControlBox = value
            End Set
        End Property
    End Class

    Public Class XtraPanel
        Inherits Panel
    End Class

    ''' <summary>A panel with a caption bar (ShowCaption) and a border (BorderStyle) drawn over its edges.</summary>
    Public Class GroupControl
        Inherits Panel

        Private prvShowCaption As Boolean = True
        Private prvBorderStyle As BorderStyles = BorderStyles.Default
        Private prvGroupStyle As GroupStyle = GroupStyle.Default

        ''' <summary>
        ''' Only stored in this stub: a skin or style set on it does not change how the group is
        ''' drawn, unlike DevExpress.
        ''' </summary>
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel
        ''' <summary>
        ''' Only stored in this stub; DevExpress reads it to decide whether a disabled group is
        ''' painted greyed. OnPaint here draws the same whether the panel is enabled or not.
        ''' </summary>
        Public Property UseDisabledStatePainter As Boolean = True

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            AjustarMargen()
        End Sub

        Public Property ShowCaption As Boolean
            Get
                Return prvShowCaption
            End Get
            Set(value As Boolean)
                prvShowCaption = value
                AjustarMargen()
            End Set
        End Property

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return prvBorderStyle
            End Get
            Set(value As BorderStyles)
                prvBorderStyle = value
                AjustarMargen()
            End Set
        End Property

        Public Property GroupStyle As GroupStyle
            Get
                Return prvGroupStyle
            End Get
            Set(value As GroupStyle)
                prvGroupStyle = value
                Invalidate()
            End Set
        End Property

        Private ReadOnly Property AltoTitulo As Integer
            Get
                Return If(prvShowCaption, Font.Height + 6, 0)
            End Get
        End Property

        Private Sub AjustarMargen()
            Dim intBorde As Integer = If(prvBorderStyle = BorderStyles.NoBorder, 0, 1)
            Padding = New Padding(intBorde, Math.Max(intBorde, AltoTitulo), intBorde, intBorde)
            Invalidate()
        End Sub

        ''' <summary>A caption that reads Nothing (a derived Text override) makes the window with no title.</summary>
        Protected Overrides ReadOnly Property CreateParams As CreateParams
            Get
                Dim cp As CreateParams = MyBase.CreateParams
                If cp.Caption Is Nothing Then cp.Caption = String.Empty
                Return cp
            End Get
        End Property

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            AjustarMargen()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim rc As New Rectangle(0, 0, Width - 1, Height - 1)
            If prvShowCaption Then
                Dim rcTitulo As New Rectangle(0, 0, Width, AltoTitulo)
                If prvGroupStyle <> GroupStyle.Light Then
                    Using br As New SolidBrush(ControlPaint.Dark(BackColor, 0.05F))
                        e.Graphics.FillRectangle(br, rcTitulo)
                    End Using
                End If
                TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(4, 0, Width - 8, AltoTitulo), ForeColor,
                                      TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            End If
            Select Case prvBorderStyle
                Case BorderStyles.NoBorder
                Case BorderStyles.Style3D : ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, Border3DStyle.Sunken)
                Case Else : e.Graphics.DrawRectangle(SystemPens.ControlDark, rc)
            End Select
        End Sub
    End Class

End Namespace
