Imports CoreDB.prestamosDS
Imports coreTypes

Partial Public Class frmPresTent
    ''' <summary>
    ''' "Monto por Cobrar": what is due and unpaid today on the loans the signed-in role sees (the
    ''' roles and stages of montoTotalAtrasado), counted from each installment's due date on,
    ''' where montoTotalAtrasado waits a month.
    ''' </summary>
    Public Sub montoTotalVencido()
        ' Running total of the installment amounts counted as overdue, summed over every loan the
        ' query returned.
        Dim montoVencido As Decimal = 0
        ' Counts loans with at least one overdue installment, not installments, so a loan with
        ' three late installments adds 1.
        Dim prestamosVencidos As Integer = 0
        ' If the role matches none of the four branches, this empty table is kept, and the status
        ' line reports 0 loans and a zero total.
        Dim oLoansTable As New spPrestamosDataTable
        Try
            If oConfig.curEmpleadoCargo = RecursoRol.Abogado Then
                oLoansTable = oLoans.spPrestamosTA.spPrestamosEtapasDirectorIDMoneda(oConfig.curEmpleadoID, 1, 4, 5, 250, 250, 250, oConfig.curMoneda)
            ElseIf oConfig.curEmpleadoCargo = RecursoRol.Gerente Then
                oLoansTable = oLoans.spPrestamosTA.spPrestamosEtapasEjecutivoIDMoneda(CInt(oConfig.curEmpleadoID), 1, 4, 5, 9, 250, 250, 250, 250, oConfig.curMoneda)
            ElseIf oConfig.curEmpleadoCargo = RecursoRol.JefeOperaciones Then
                oLoansTable = oLoans.spPrestamosTA.spPrestamosEtapasMoneda(1, 4, 5, 250, 9, 250, 250, 250, oConfig.curMoneda)
            ElseIf oConfig.curEmpleadoCargo = RecursoRol.Legal Then
                oLoansTable = oLoans.spPrestamosTA.spPrestamosEnLegalAbogadoIDMoneda(oConfig.curEmpleadoOficinaID, 0, 5, oConfig.curMoneda)
            End If
            For Each prestamo As spPrestamosRow In oLoansTable
                Dim vencido As Decimal = 0
                ' Reads each loan's installments with a separate query, one round trip per loan.
                For Each cuota As spCuotasRow In oLoans.spCuotasTA.spCuotasPrestamoID(prestamo.PrestamoID)
                    ' An installment counts only when it is neither Cancelado nor Inhabilitado and
                    ' its Fecha is earlier than oLoans.currentDate. For example, unpaid
                    ' installments of 100 dated yesterday and tomorrow add only 100.
                    If cuota.Estado <> estados.Cancelado AndAlso cuota.Estado <> estados.Inhabilitado AndAlso cuota.Fecha < oLoans.currentDate Then vencido += cuota.Monto
                Next
                If vencido > 0 Then prestamosVencidos += 1
                montoVencido += vencido
            Next
            statusText.Text = prestamosVencidos & " préstamos con pagos vencidos para un total por cobrar de " & FormatCurrency(montoVencido, oConfig.decimalPlaces)
        Catch ex As Exception
            debugg.debugLog(ex, curConf.displayMessages)
            ' The exception is logged first, then raised again so the caller also sees the
            ' failure.
            Throw ex
        End Try
    End Sub
End Class
