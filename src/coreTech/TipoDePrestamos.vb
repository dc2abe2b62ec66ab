Namespace Global.coreTech
    Partial Public Class TipoDePrestamos
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L1")
        End Sub
        Public Property tipoDePrestamoID As Object
    End Class

End Namespace
