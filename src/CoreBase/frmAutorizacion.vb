Namespace Global.CoreBase
    Partial Public Class frmAutorizacion
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("H3")
        End Sub
    End Class

End Namespace
