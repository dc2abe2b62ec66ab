Namespace Global.ProBase
    Partial Public Class frmEncargados
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("H4")
        End Sub
    End Class

End Namespace
