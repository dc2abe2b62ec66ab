Namespace Global.CoreBase
    Partial Public Class frmModificarTermino
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L28")
        End Sub
    End Class

End Namespace
