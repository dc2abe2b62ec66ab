Imports CoreDB

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>
        ''' The journal entry of a disbursement: the approved amount goes from cash to loans
        ''' receivable; revertir posts the opposite entry.
        ''' </summary>
        Public Function RegistrarEntradaDeDiarioDeDesembolsoDePRestamo(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal revertir As Boolean) As Integer
            ' The loan's approved amount is posted in full, with no fees or interest taken out.
            Dim monto As Decimal = CDec(prestamo.MontoAprobado)
            Contabilidad.cuenta(Contabilidad.cuentaCaja, "Caja")
            Contabilidad.cuenta(Contabilidad.cuentaPrestamosPorCobrar, "Préstamos por Cobrar")
            ' The entry is dated at the loan's date, or at Now when it has none, and an empty
            ' EmitidoPorEID records employee 0. The two lines mirror each other, so they always
            ' balance: with 1000 approved, receivables get (1000, 0) and cash (0, 1000); revertir
            ' swaps both pairs to (0, 1000) and (1000, 0).
            Return Contabilidad.registrarEntrada(If(IsDBNull(prestamo.Fecha), Now, CDate(prestamo.Fecha)), If(revertir, "Reverso del desembolso", "Desembolso") & " del préstamo " & prestamo.PrestamoID.ToString,
                                                 prestamo.PrestamoID.ToString, If(IsDBNull(prestamo("EmitidoPorEID")), 0, CInt(prestamo("EmitidoPorEID"))),
                                                 New Contabilidad.lineaDeEntrada(Contabilidad.cuentaPrestamosPorCobrar, If(revertir, 0, monto), If(revertir, monto, 0)),
                                                 New Contabilidad.lineaDeEntrada(Contabilidad.cuentaCaja, If(revertir, monto, 0), If(revertir, 0, monto)))
        End Function

        ''' <summary>Takes the amount out of the account with the code (the company's bank) into cash.</summary>
        Public Function cargarTransaccion(ByVal codigoCuenta As Integer, ByVal monto As Object, ByVal empleadoID As Integer, ByVal fecha As Object, ByVal moneda As String) As Integer
            Contabilidad.cuenta(Contabilidad.cuentaCaja, "Caja")
            ' fecha and monto are converted with CDate and CDec, so a value that is not a date or
            ' a number throws before anything is posted. Cash takes the amount in the first column
            ' and the bank account, by its code as text, in the second.
            Return Contabilidad.registrarEntrada(CDate(fecha), "Retiro de la cuenta " & codigoCuenta & " (" & moneda & ")", Nothing, empleadoID,
                                                 New Contabilidad.lineaDeEntrada(Contabilidad.cuentaCaja, CDec(monto), 0),
                                                 New Contabilidad.lineaDeEntrada(codigoCuenta.ToString, 0, CDec(monto)))
        End Function
    End Class
End Namespace
