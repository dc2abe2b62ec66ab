Namespace Global.CoreBase
    Partial Public Class frmModoGestionPres
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L23")
        End Sub
    End Class

End Namespace
