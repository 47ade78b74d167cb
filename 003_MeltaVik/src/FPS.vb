Public Class FPS

    Private mFPSActual As Long
    Private mTicksAnterior As Long
    Private mFPSSuma As Long


    ''' <summary>
    ''' Stays 0 until AnadirFrame runs after a full second has passed.
    ''' </summary>
    Public ReadOnly Property FPSActual() As Long
        Get
            FPSActual = mFPSActual
        End Get
    End Property

    Public Sub New()
        mTicksAnterior = Now.Ticks
        mFPSActual = 0
        mFPSSuma = 0
    End Sub

    ''' <summary>
    ''' The call that closes a one-second window counts toward the next; 60 calls within a second
    ''' then one more gives FPSActual 60.
    ''' </summary>
    Public Sub AnadirFrame()

        ' Si ha transcurrido mas de 1 Segundo desde el ultimo frame
        If (Now.Ticks - mTicksAnterior) >= (TimeSpan.TicksPerSecond) Then
            ' Igualamos los FPS al acumulado
            mFPSActual = mFPSSuma
            mFPSSuma = 0
            mTicksAnterior = Now.Ticks
        End If

        ' Cada vez que llamemos a este metodo se aumenta 1 al acumulador
        mFPSSuma += 1

    End Sub

End Class
