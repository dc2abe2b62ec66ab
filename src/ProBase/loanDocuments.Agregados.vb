Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>
        ''' Appends installments after the loan's last one at its frequency, each of its installment
        ''' amount and no capital (the amount lent stays); its count of installments follows.
        ''' Returns the status-bar sentence.
        ''' </summary>
        Public Function agregarCuotas(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal cantidad As Integer) As String
            If cantidad < 1 Then Throw New Exception("Debe indicar la cantidad de cuotas.")
            Dim prestamoID As String = CStr(prestamo.PrestamoID)
            Dim ultima As DataTable = accesoDatos.llenar(New DataTable, "SELECT Numero, Fecha FROM cuotas WHERE PrestamoID = @p0 ORDER BY Numero DESC LIMIT 1", prestamoID)
            If ultima.Rows.Count = 0 Then Throw New Exception("El Préstamo " & prestamoID & " no tiene cuotas.")
            Dim numero As Integer = CInt(ultima.Rows(0)("Numero")), anterior As Date = CDate(ultima.Rows(0)("Fecha"))
            Dim periodo = periodoDePago(If(prestamo.IsNull("FrecuenciaDePagos"), FrecuenciaDePagos.Mensual, CType(CInt(prestamo.FrecuenciaDePagos), FrecuenciaDePagos)))
            Dim monto As Decimal = CDec(prestamo.MontoPorPagos)
            For i As Integer = 1 To cantidad
                Dim fecha As Date = CDate(ultima.Rows(0)("Fecha")).AddMonths(periodo.Key * i).AddDays(periodo.Value * i)
                accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, FechaInicio, Fecha, Monto, Principal, Estado) VALUES (@p0, @p1, @p2, @p3, @p4, 0, @p5)",
                                     prestamoID, numero + i, anterior, fecha, monto, estados.Adelantada)
                anterior = fecha
            Next
            prestamo.CantidadDeCuotas = numero + cantidad
            accesoDatos.ejecutar("UPDATE prestamos SET CantidadDeCuotas = @p1 WHERE PrestamoID = @p0", prestamoID, prestamo.CantidadDeCuotas)
            calcularInteres(prestamo, currentDate)
            Return cantidad & " cuotas de " & FormatCurrency(monto, 2) & " han sido agregadas al Préstamo " & prestamoID & "."
        End Function

        ''' <summary>
        ''' The insurance given in frmSeguro to a loan already made: stored as a new loan's is, with
        ''' its installments on the loan's installments from the first pending one. Returns the
        ''' status-bar sentence.
        ''' </summary>
        Public Function agregarSeguro(ByVal contrato As loanBase.unContrato) As String
            Dim prestamoID As String = CStr(contrato.PrestamoRow.PrestamoID)
            Dim primera As Object = accesoDatos.escalar("SELECT MIN(Numero) FROM cuotas WHERE PrestamoID = @p0 AND Estado NOT IN (@p1, @p2)", prestamoID, estados.Cancelado, estados.Inhabilitado)
            If primera Is Nothing OrElse IsDBNull(primera) Then Throw New Exception("El Préstamo " & prestamoID & " no tiene cuotas pendientes.")
            guardarSeguro(contrato)
            Dim seguros As prestamosDS.spSegurosDataTable = spSegurosTA.spSegurosPrestamoID(prestamoID)
            ProcesarCuotasDeSeguros(seguros(seguros.Count - 1), currentDate, False, CInt(primera),
                                    Not contrato.PrestamoRow.IsNull("excluirDiasFestivos") AndAlso contrato.PrestamoRow.excluirDiasFestivos)
            Return "El seguro de " & FormatCurrency(seguros(seguros.Count - 1).MontoCosto, 2) & " ha sido agregado al Préstamo " & prestamoID & "."
        End Function
    End Class
End Namespace
