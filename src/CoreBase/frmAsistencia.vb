Namespace Global.CoreBase
    Partial Public Class frmAsistencia
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("B2")
        End Sub
        Public Event activarHospedaje()
        Public Function checkHosting(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A1")
        End Function
        Public Function checkSupport(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B2")
        End Function
        Public Property clienteAlDia As Object
        Public Event terminate()
    End Class

End Namespace
