Imports System.ComponentModel

Public Class UnoEETimerVb6

    Dim prvBlnRefEnabled As Boolean

    Public Event Timer_vb6()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        prvBlnRefEnabled = False

    End Sub

    Public Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            ' Every value is kept in RefEnabled and also passed to the base timer.
            prvBlnRefEnabled = Value

            MyBase.Enabled = Value
        End Set
    End Property

    Public Property Interval() As Integer
        Get
            Return MyBase.Interval
        End Get
        Set(ByVal Value As Integer)
            ' Zero becomes 1 and stops the timer; a nonzero interval restarts it only while Enabled
            ' is set True.
            If (Value = 0) Or (prvBlnRefEnabled = False) Then
                If Value = 0 Then _
                    Value = 1
                MyBase.Enabled = False
            Else
                Me.Enabled = True
            End If
            MyBase.Interval = Value
        End Set

    End Property

    Public ReadOnly Property RefEnabled() As Boolean
        Get
            Return prvBlnRefEnabled
        End Get
    End Property

    Private Sub UnoEETimerVb6_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Tick
        RaiseEvent Timer_vb6()
    End Sub
End Class
