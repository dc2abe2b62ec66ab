Namespace Global.CoreBase
    Partial Public Class frmWebSolicitudes
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("W4")
        End Sub
    End Class

End Namespace
