Namespace Global.CoreBase
    Partial Public Class frmAddEmail
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("C3")
        End Sub
    End Class

End Namespace
