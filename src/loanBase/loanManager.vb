Namespace Global.loanBase
    Partial Public Class loanManager
        Public Function calcularSaldo(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
        Public Function copyAdapters(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S2")
        End Function
        Public Function coreDataCopy(ParamArray args() As Object) As Object
            Throw New NotImplementedException("M1")
        End Function
        Public Property currentDate As Object
        Public Property dbConnect As Object
        Public Property oConfig As Object
        Public Property oSaldos As Object
        Public Function proximoFechaCobrable(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L15")
        End Function
        Public Function restablecerPago(ParamArray args() As Object) As Object
            Throw New NotImplementedException("P11")
        End Function
        Public Property spCostosLegalesTA As Object
        Public Property spImpuestosTA As Object
        Public Property spMorasTA As Object
        Public spRecibosRow As Object
        Public Property spRecibosTA As Object
        Public Property spRecibosTable As Object
        Public Property spSegurosPagosTA As Object
        Public Property spTiposDePrestamoRow As Object
        Public Enum DescuentosMoratorios
            descuentoMoratorioMaximo
            hayMorasPendientes
            pagoMoratorioMinimo
        End Enum
    End Class

End Namespace
