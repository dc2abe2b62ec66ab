Namespace Global.ProBase
    Partial Public Class frmCambioCredentials
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("S16")
        End Sub
        Public Function destroy(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
        Friend WithEvents lblCurUser As New Label
        Friend WithEvents lblNombre As New Label
    End Class

End Namespace
