Namespace Global.CoreBase
    Partial Public Class frmDesgloseRecibos
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("P2")
        End Sub
    End Class

End Namespace
