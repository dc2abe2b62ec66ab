Namespace Global.CoreBase
    Partial Public Class frmAgregarMoras
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("P8")
        End Sub
    End Class

End Namespace
