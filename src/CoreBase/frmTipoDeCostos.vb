Namespace Global.CoreBase
    Partial Public Class frmTipoDeCostos
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("P6")
        End Sub
    End Class

End Namespace
