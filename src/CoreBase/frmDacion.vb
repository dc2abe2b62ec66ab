Namespace Global.CoreBase
    Partial Public Class frmDacion
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L35")
        End Sub
        Public Property oDacionEnPago As Object
    End Class

End Namespace
