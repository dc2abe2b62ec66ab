Namespace Global.loanBase
    Public Class loanManager
        Public Function copyAdapters(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S2")
        End Function
        Public Property dbConnect As Object
        Public Property proximoFechaCobrable As Object
        Public Function restablecerPago(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P11")
        End Function
        Public spRecibosRow As Object
        Public Property spRecibosTA As Object
        Public Property spRecibosTable As Object
        Public Enum DescuentosMoratorios
            descuentoMoratorioMaximo
            hayMorasPendientes
            pagoMoratorioMinimo
        End Enum
    End Class

End Namespace
