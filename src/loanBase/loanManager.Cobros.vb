Namespace Global.loanBase
    Partial Public Class loanManager
        ''' <summary>What a loan's pending late fees allow: whether there are any, the most a role may discount, the least to collect.</summary>
        Public Class DescuentosMoratorios
            Public hayMorasPendientes As Boolean
            Public descuentoMoratorioMaximo As Decimal
            Public pagoMoratorioMinimo As Decimal
        End Class

        ''' <summary>
        ''' Puts a receipt's payment back on the loan as it was recorded (the login's re-processing of
        ''' Recibos.lst): the charges it paid are paid again and the receipt takes the state given.
        ''' </summary>
        Public Function restablecerPago(ByVal recibo As String, ByVal estado As Integer) As Integer
            If String.IsNullOrWhiteSpace(recibo) Then Return 0
            Return New Cobros(Me).restablecerRecibo(recibo.Trim, estado)
        End Function
    End Class
End Namespace
