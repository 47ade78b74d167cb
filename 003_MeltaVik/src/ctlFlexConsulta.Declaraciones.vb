Partial Public Class ctlFlexConsulta
    Inherits System.Windows.Forms.UserControl

#Region "Declaraciones"

#End Region

#Region "Controles"

#End Region

End Class
