Namespace Global.CoreBase
    Partial Public Class frmSoporteInfo
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("A10")
        End Sub
    End Class

End Namespace
