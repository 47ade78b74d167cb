' Stand-in for C1.Win.C1Input.C1CheckBox (third-party check box, not available here): a CheckBox whose
' Value follows Checked. A Value given by code (0/1, True/False, Nothing) sets Checked; a click stores the
' new state back in Value in the same kind (Boolean if it held a Boolean, else 1/0).
Namespace C1.Win.C1Input

    Public Class C1CheckBox
        Inherits System.Windows.Forms.CheckBox

        Private prvObjValor As Object
        Private prvBlnAsignando As Boolean

        Public Property BorderStyle() As BorderStyle

        Public Property Value() As Object
            Get
                Return prvObjValor
            End Get
            Set(ByVal value As Object)
                prvObjValor = value
                prvBlnAsignando = True
                Try
                    Checked = value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso CBool(value)
                Finally
                    prvBlnAsignando = False
                End Try
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            If Not prvBlnAsignando Then
                prvObjValor = If(TypeOf prvObjValor Is Boolean, CObj(Checked), CObj(If(Checked, 1, 0)))
            End If
            MyBase.OnCheckedChanged(e)
        End Sub

    End Class

End Namespace
